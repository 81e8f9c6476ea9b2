' Copies authentication data and the address book (abbreviated numbers, groups and program keys)
' from a source device object onto a live target device as one bulk-copy task. Execute runs a
' fixed sequence built on CSdkSequence: connect, log in, read the target's support functions and
' options under a device lock, convert the source's DeviceDataB02 data into the target's
' DeviceData, write it, then read it back. The conversion drops some entries (fax ones when the
' target lacks fax, and e-mail ones) and fixes up the links between users and tracks and between
' numbers, groups and program keys. The source must be set through the Device property and the
' session through DeviceManagementInfo before Execute; results come back through ExecuteResult,
' LastError and the ResultStatus of that session object.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.DataObject

Imports DRADEVIO.bt.psa.v2.SdkLib.Logger
Imports DRADEVIO.bt.psa.v2.SdkLib.ComSequence

Imports DRADEVIO.bt.psa.v2.SdkLib.Mngr.Ews

Namespace ExecutableTask
    Public Class CBulkCopyWriteTask
        Inherits CSdkSequence
        Implements IExecutableTask

        ''' <summary>
        ''' Stays False on every path except the full success path of ExecuteBulkCopyWrite; the
        ''' cleanup block reads it to pick the footer message and to decide whether to fetch the
        ''' last API error.
        ''' </summary>
        Private m_ExecuteResult As Boolean = False
        ''' <summary>
        ''' Source device data, assigned only through the Device property setter; the conversion
        ''' routines read its DeviceDataB02 block, so it must be set before Execute.
        ''' </summary>
        Private m_SourceDevice As DataObject.CDevice
        Private m_ErrorCode As IExecutableTask.EErrorCode
        Private m_LogFileName As String
        ''' <summary>
        ''' Array searched by GetDevice; this class only stores and returns it.
        ''' </summary>
        Private m_DeviceDataList As DataObject.IDevice()

        ''' <summary>
        ''' Raised once, with 30, after the authentication data has been written; all other progress
        ''' goes out through NextProgress.
        ''' </summary>
        Public Event OnProgress(ByVal percentage As Integer)
#Region "Constructor"
        ''' <summary>
        ''' Closes any logger the base constructor left in myLogger, then opens a file logger on
        ''' m_LogFolder with the given file name, so the whole run logs to that file.
        ''' </summary>
        Public Sub New(ByVal _LogFolder As String, ByVal logFileName As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            If Not myLogger Is Nothing Then
                myLogger.Close()
                myLogger = Nothing
            End If

            m_LogFileName = logFileName
            myLogger = New CFileLogger(m_LogFolder, m_LogFileName)
        End Sub

#End Region

#Region "Execute"
        ''' <summary>
        ''' Runs the whole bulk copy against the DeviceManagementInfo assigned last; Device must be
        ''' set too, since the conversion reads m_SourceDevice.
        ''' </summary>
        Public Sub Execute() Implements IExecutableTask.Execute
            ExecuteBulkCopyWrite(m_DeviceManagementInfo)
        End Sub
#End Region

#Region "Method"

#Region "ExecuteBulkCopyWrite"
        ''' <summary>
        ''' Builds a fresh target CDevice that carries only the session's SysObjectId, and copies
        ''' its DeviceDataB01 and DeviceData into m_BeforeDeviceData and m_AfterDeviceData at this
        ''' point, before anything is read from the device. LastError starts at NO_ERROR, so any
        ''' later value names the step that failed.
        ''' </summary>
        Public Sub ExecuteBulkCopyWrite(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo)
            m_targetDevice = New CDevice
            m_targetDevice.SysObjectId = _DeviceManagementInfo.SysObjectId
            m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy
            LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
            LastSdkError = 1

            ' Stored before the first exit so the Catch, the Finally and the caller all work on
            ' the same session object; its ResultStatus is preset to ERROR_END and becomes
            ' NORMAL_END only at the end of the success path.
            m_DeviceManagementInfo = _DeviceManagementInfo
            'Change for CDeviceManagementInfo
            m_DeviceManagementInfo.ResultStatus = DeviceManagement.CDeviceManagementInfo.EResultStatus.ERROR_END
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.BulkCopy"))
            RaiseEvent NextProgress(20)

            ' This step sits outside the Try, so a failed connect returns without running the
            ' Finally below: no logout, disconnect, footer, logger close, PauseProgress or TaskEnd
            ' happen for it.
            If Not Connect(_DeviceManagementInfo) Then
                LastError = ESDKLIBERROR.CONNECT
                m_ExecuteResult = False
                Exit Sub
            End If

            ' Every Exit Sub from here on still runs the Finally, so the lock, the session and the
            ' connection are released whichever step fails.
            Try
            If Not Login(_DeviceManagementInfo) Then
                LastError = ESDKLIBERROR.LOGIN
                m_ExecuteResult = False
                Exit Sub
            End If
            ' AFTER_LOGIN_WAIT is a pause in milliseconds for Thread.Sleep, and zero skips it; the
            ' same wait is repeated before Logout and before DisConnect.
            If AFTER_LOGIN_WAIT <> 0 Then
                System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            If Not GetSupportFunction() Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                m_ExecuteResult = False
                Exit Sub
            End If

                ' This branch leaves LastError as it is; no lock error code is set here.
                If Not EnterDeviceLock() Then
                    m_ExecuteResult = False
                    Exit Sub
                End If

                ' Read again once the lock is held, so the support functions used below come from
                ' inside the lock.
                If Not GetSupportFunction() Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    m_ExecuteResult = False
                    Exit Sub

                End If

                If Not GetLoadingOption() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    m_ExecuteResult = False
                    Exit Sub
                End If

                RaiseEvent NextProgress(40)

                ' Runs only when the session asks for the AuthDevice function. The order is:
                ' convert the source's data into m_targetDevice.DeviceData, read the target's auth
                ' permanent setting, stop if the target's simple authentication mode is anything
                ' but NONE, write, then read the data back.
                If _DeviceManagementInfo.IsLoadFunction(Plugin.InterfaceDefine.CEnumDefine.EFunction.AuthDevice) Then
                    convertAuthData(m_SourceDevice, m_targetDevice)

                    If Not GetAuthPermanentSetting() Then
                        m_ExecuteResult = False
                        Exit Sub
                    End If

                    ' Any mode other than NONE in the target's DeviceDataB02 stops the copy with
                    ' CONFLICT_AUTHDATA before anything is written.
                    If Not m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObject.Device.UserAuth.CAuthSetting.EAuthModeSimple.NONE Then
                        LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                        m_ExecuteResult = False
                        Exit Sub
                    End If

                    ' WriteAuthDataBulkCopy sets its own LastError on failure.
                    If Not WriteAuthDataBulkCopy(m_targetDevice) Then
                        m_ExecuteResult = False
                        Exit Sub
                    Else
                        RaiseEvent OnProgress(30)
                    End If

                    ' A failed read-back is reported as CONFLICT_AUTHDATA, the same code as the
                    ' mode check.
                    If Not GetAuthData() Then
                        LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                        m_ExecuteResult = False
                        Exit Sub
                    End If
                End If
                RaiseEvent NextProgress(80)

                ' Runs only when the session asks for the Address function and does not depend on
                ' the auth branch, so either, both or neither may run.
                If _DeviceManagementInfo.IsLoadFunction(Plugin.InterfaceDefine.CEnumDefine.EFunction.Address) Then
                    ' The target's scan setting is read before conversion, because
                    ' convertAddressData starts the target's scan permanent setting from its
                    ' DeviceDataB02 block and replaces only four lists from the source.
                    If Not GetScanSetting() Then
                        LastError = ESDKLIBERROR.GETSCANSETTING
                        m_ExecuteResult = False
                        Exit Sub
                    End If

                    convertAddressData(m_SourceDevice, m_targetDevice)

                    ' Failure codes come from WriteAddressDataBulkCopy; the scan setting is
                    ' written only after the address entries.
                    If Not WriteAddressDataBulkCopy(m_targetDevice) Then
                        m_ExecuteResult = False
                        Exit Sub
                    End If

                    If Not WriteScanSetting() Then
                        LastError = ESDKLIBERROR.GETSCANSETTING
                        m_ExecuteResult = False
                        Exit Sub
                    End If


                    RaiseEvent NextProgress(80)

                    ' A failed read-back reports GETABBR.
                    If Not GetAddressData() Then
                        LastError = ESDKLIBERROR.GETABBR
                        m_ExecuteResult = False
                        Exit Sub
                    End If

                End If
                ' The only place where ResultStatus becomes NORMAL_END and m_ExecuteResult becomes
                ' True; the Return still runs the Finally.
                m_DeviceManagementInfo.ResultStatus = DeviceManagement.CDeviceManagementInfo.EResultStatus.NORMAL_END
                m_ExecuteResult = True
                Return
            Catch ex As Exception
                m_ExecuteResult = False
                m_DeviceManagementInfo.ResultStatus = DeviceManagement.CDeviceManagementInfo.EResultStatus.ERROR_END
            Finally
                Try
                    ' The last API error is fetched whenever LastError was set or the run did not
                    ' succeed, which also covers the exception case where LastError is still
                    ' NO_ERROR.
                    If (Me.LastError <> ESDKLIBERROR.NO_ERROR) OrElse Not m_ExecuteResult Then Me.GetLastOpenApiError()
                    RaiseEvent NextProgress(100)
                    ' Teardown runs in reverse order of setup: release the lock, log out,
                    ' disconnect, each step separated by AFTER_LOGIN_WAIT.
                    ExitDeviceLock()

                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    Logout()

                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    DisConnect()

                    ' The success footer needs both NO_ERROR and m_ExecuteResult True; anything
                    ' else writes the error footer.
                    If LastError = ESDKLIBERROR.NO_ERROR AndAlso m_ExecuteResult Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If

                    ' The logger is closed at the end of every run that reached the Try, and
                    ' errors from closing it are ignored.
                    Try
                        If Not (myLogger Is Nothing) Then
                            myLogger.Close()
                        End If
                    Catch ex As Exception
                    End Try

                    ' Drops the m_sdk reference once the connection is closed.
                    m_sdk = Nothing

                Catch ex As Exception

                Finally
                    ' Nested Finally: PauseProgress(False) and TaskEnd are raised even when the
                    ' cleanup above throws, with a 500 ms sleep between them.
                    Try
                        RaiseEvent PauseProgress(False)
                        System.Threading.Thread.Sleep(500)
                    Catch ex As Exception

                    End Try

                    ' TaskEnd is raised exactly once for each run that entered the Try.
                    RaiseEvent TaskEnd()
                End Try
            End Try

        End Sub

#End Region


#Region "AuthData Copy"
        ''' <summary>
        ''' Replaces the destination's working authentication data with a copy of the source's
        ''' DeviceDataB02 authentication. The AuthSetting is copied as a whole; the user and track
        ''' collections are cleared and refilled with per-item copies marked Modified. Each copied
        ''' user's AuthNo and each copied track's TrackID is blanked, so no source-side numbering
        ''' goes along; users are relinked to tracks by name later, in updateLinkTrackID.
        ''' </summary>
        Private Sub convertAuthData(ByVal sourceDevice As CDevice, ByVal destinationDevice As CDevice)
            destinationDevice.DeviceData.Authentication.AuthSetting = sourceDevice.DeviceDataB02.Authentication.AuthSetting.Copy
            Dim i As Integer
            Dim user As DataObject.Device.UserAuth.CUserInfo
            destinationDevice.DeviceData.Authentication.UserCollection.Clear()
            For i = 0 To (sourceDevice.DeviceDataB02.Authentication.UserCollection.Count - 1)
                user = sourceDevice.DeviceDataB02.Authentication.UserCollection.Item(i).Copy
                user.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                user.AuthUserSetting.AuthNo = ""
                destinationDevice.DeviceData.Authentication.UserCollection.Add(user)
            Next
            Dim j As Integer
            Dim track As DataObject.Device.UserAuth.CTrackInfo
            destinationDevice.DeviceData.Authentication.TrackCollection.Clear()
            For j = 0 To (sourceDevice.DeviceDataB02.Authentication.TrackCollection.Count - 1)
                track = sourceDevice.DeviceDataB02.Authentication.TrackCollection.Item(j).Copy
                track.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                track.TrackSetting.TrackID = ""
                destinationDevice.DeviceData.Authentication.TrackCollection.Add(track)

            Next

        End Sub


#End Region


#Region "Address Convert"


        ''' <summary>
        ''' Rebuilds the destination's address book from the source's DeviceDataB02 address data in
        ''' three passes that must run in this order: abbreviated numbers, then groups, then program
        ''' keys. Each pass records the numbers it skips, so that later passes can drop whatever
        ''' points at them. Only entries whose IsEntry is True are considered, and the three
        ''' destination collections are cleared first so they hold only converted source items.
        ''' </summary>
        Private Sub convertAddressData(ByVal sourceDevice As CDevice, ByVal destinationDevice As CDevice)
            ' Read from the target's DeviceDataB02 support-function info; it decides whether fax
            ' entries are dropped.
            Dim isNotSupportFax As Boolean = Not (supportFax(destinationDevice))
            Dim isNotSupportIfax As Boolean = Not (supportIfax(destinationDevice))

            ' Holds the AbbrNo of every skipped abbreviated number, fax and e-mail alike; the
            ' group and program key passes read it.
            Dim mailAbbrNoList As New ArrayList '-- add code --20121003
            ' Holds the GroupAbbrNo of every dropped group, whether dropped as a fax group or
            ' because it was emptied by removing skipped members.
            Dim mailGroupAbbrNoList As New ArrayList '-- add code --20121003

            Dim isItemFlag As Boolean


            destinationDevice.DeviceData.Address.AbbrCollection.Clear()
            destinationDevice.DeviceData.Address.GroupAbbrCollection.Clear()
            destinationDevice.DeviceData.Address.ProgramKeyCollection.Clear()

            Dim i As Integer
            Dim abbr As DataObject.Device.Address.CAbbr
            For i = 0 To (sourceDevice.DeviceDataB02.Address.AbbrCollection.Count - 1)
                abbr = sourceDevice.DeviceDataB02.Address.AbbrCollection.Item(i).Copy
                ' Fax entries are skipped only when the target lacks fax, while e-mail entries are
                ' skipped on any target. Example: source entries 1 (fax), 2 (e-mail) and 3 (other)
                ' on a target without fax give mailAbbrNoList = [1, 2], and only entry 3 is
                ' copied.
                If (abbr.IsEntry()) Then
                    If (isNotSupportFax AndAlso abbr.WhatIsMySendMode = DataObject.Device.Common.CEnumDefine.SendModeType.FAX) Then
                        mailAbbrNoList.Add(abbr.AbbrNo)
                        '-- add code --20121003
                    ElseIf (abbr.WhatIsMySendMode = DataObject.Device.Common.CEnumDefine.SendModeType.EMAIL) Then
                        mailAbbrNoList.Add(abbr.AbbrNo)
                    Else
                        abbr.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                        destinationDevice.DeviceData.Address.AbbrCollection.Add(abbr)
                    End If
                End If
            Next


            Dim j As Integer
            Dim groupAbbr As DataObject.Device.Address.CGroupAbbr
            For j = 0 To (sourceDevice.DeviceDataB02.Address.GroupAbbrCollection.Count - 1)
                groupAbbr = sourceDevice.DeviceDataB02.Address.GroupAbbrCollection.Item(j).Copy
                If (groupAbbr.IsEntry()) Then
                    ' Fax groups are dropped only when the target lacks fax; every other group is
                    ' copied after its member list is pruned.
                    If isNotSupportFax AndAlso groupAbbr.WhatIsMySendGroup = DataObject.Device.Common.CEnumDefine.SendGroupType.FAX Then
                        mailGroupAbbrNoList.Add(groupAbbr.GroupAbbrNo)

                    Else
                        ' Skipped numbers, fax or email, are removed from every copied group.
                        If mailAbbrNoList.Count > 0 Then
                            For jmail = 0 To mailAbbrNoList.Count - 1
                                ' Members are compared as strings, so each recorded AbbrNo is
                                ' passed through Convert.ToString before the lookup in AbbrNoList.
                                If groupAbbr.AbbrNoList.Contains(Convert.ToString(mailAbbrNoList(jmail))) Then '-- modify code--
                                    groupAbbr.AbbrNoList.Remove(Convert.ToString(mailAbbrNoList(jmail)))
                                End If
                            Next

                        End If
                        ' A group left with no members is not copied, and its number is recorded.
                        ' Example: with mailAbbrNoList = [1, 2], a group holding "1" and "3" is
                        ' copied with just "3", while a group holding "1" and "2" is dropped and
                        ' recorded.
                        If groupAbbr.AbbrNoList.Count = 0 Then
                            mailGroupAbbrNoList.Add(groupAbbr.GroupAbbrNo)
                            Continue For
                        End If
                        groupAbbr.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                        destinationDevice.DeviceData.Address.GroupAbbrCollection.Add(groupAbbr)
                    End If
                End If
            Next

            'Fixed defects #6217
            Dim isCopySendSetting As Boolean = Not (IsSameOptionMfp(sourceDevice, destinationDevice))

            ' When IsSameOptionMfp reports a difference, isCopySendSetting is True, and each kept
            ' program key has its communication and scan settings turned off below.
            Dim k As Integer
            Dim programKey As DataObject.Device.Address.CProgramKey
            For k = 0 To (sourceDevice.DeviceDataB02.Address.ProgramKeyCollection.Count - 1)

                programKey = sourceDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(k).Copy


                ' Each key starts out as kept, and any rule that matches below clears the flag, so
                ' a key is copied only if no rule hits.
                isItemFlag = True
                If (programKey.IsEntry()) Then
                    If (isNotSupportFax AndAlso programKey.WhatIsMySendGroup = DataObject.Device.Common.CEnumDefine.SendGroupType.FAX) Then '-- add code --20121003
                        isItemFlag = False

                    Else
                        ''20121204 add 9922 
                        If (isNotSupportFax AndAlso programKey.WhatIsMySendGroup = DataObject.Device.Common.CEnumDefine.SendGroupType.FAX) Then '-- add code --20121003
                            isItemFlag = False
                        End If


                        ' Keys that send to a skipped abbreviated number or to a dropped group are
                        ' discarded, as are keys that send straight to an e-mail address. Example:
                        ' a key sending to abbreviated number 2 while mailAbbrNoList = [1, 2] is
                        ' discarded.
                        If (programKey.WhatIsMySendMode = DataObject.Device.Common.CEnumDefine.SendModeType.Abbr AndAlso mailAbbrNoList.Contains(programKey.SendConfiguration.AddressInfo.AbbrNo)) Then
                            isItemFlag = False
                        End If
                        If (programKey.WhatIsMySendMode = DataObject.Device.Common.CEnumDefine.SendModeType.GroupAbbr AndAlso mailGroupAbbrNoList.Contains(programKey.SendConfiguration.AddressInfo.GroupAbbrNo)) Then
                            isItemFlag = False
                        End If

                        If (programKey.WhatIsMySendMode = DataObject.Device.Common.CEnumDefine.SendModeType.EMAIL) Then
                            isItemFlag = False

                        End If

                        ''20121204 add 9922 

                    End If
                Else
                    ' Program keys that are not entries are never copied.
                    isItemFlag = False
                End If


                If (isItemFlag = True) Then

                    programKey.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                    ' Boolean.FalseString is the text "False", which is what these two
                    ' string-typed flags take.
                    If isCopySendSetting Then
                        programKey.EnableCommunicationSetting = Boolean.FalseString
                        programKey.EnableScanSetting = Boolean.FalseString
                    End If
                    destinationDevice.DeviceData.Address.ProgramKeyCollection.Add(programKey)

                End If
            Next

            'Fixed defects #6217
            destinationDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan = destinationDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy

            ' The target's working scan permanent setting was just replaced by a copy of its own
            ' DeviceDataB02 scan setting, so every scan value keeps the target's value except the
            ' content, prefix, subject and suffix lists, which come from the source.
            With destinationDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
                .ContentSettingList = sourceDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Copy
                .PrefixSettingList = sourceDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Copy
                .SubjectSettingList = sourceDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Copy
                .SuffixSettingList = sourceDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Copy
            End With

        End Sub

        ''' <summary>
        ''' Returns True only when the system object IDs, the support-function info and the
        ''' HDD-installed flag all compare equal, checked in that order and stopping at the first
        ''' difference.
        ''' </summary>
        Private Function IsSameOptionMfp(ByVal device1 As CDevice, ByVal device2 As CDevice) As Boolean
            If Not device1.SysObjectId.Equals(device2.SysObjectId) Then
                Return False
            End If
            If Not Device.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.Equals _
            (device2.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction) Then
                Return False
            End If
            If Not Device.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed.Equals _
            (device2.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) Then
                Return False
            End If
            Return True
        End Function
        ''' <summary>
        ''' True when the device's DeviceDataB02 support-function info reports fax;
        ''' convertAddressData calls it on the target.
        ''' </summary>
        Private Function supportFax(ByVal checkDevice As CDevice) As Boolean
            Return checkDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax
        End Function

        Private Function supportIfax(ByVal checkDevice As CDevice) As Boolean
            Return False
        End Function

#End Region

#Region "WRITE DEVICE INFO"

        ''' <summary>
        ''' Writes the converted authentication data to the device in a fixed order: permanent auth
        ''' setting, public user, tracks, users. Only a failed permanent setting stops the method at
        ''' once. After that, each step runs even if an earlier one failed: the result is False if
        ''' any of them failed, and LastError holds the code of the last failing step. Example: if
        ''' public registration and user registration both fail, the method returns False with
        ''' SET_USERAUTH.
        ''' </summary>
        Protected Function WriteAuthDataBulkCopy(ByVal destinationDevice As CDevice) As Boolean

            Dim userAbbrs As DataObject.Device.UserAuth.CUserInfoCollection = destinationDevice.DeviceData.Authentication.UserCollection.Copy
            Dim trackList As DataObject.Device.UserAuth.CTrackInfoCollection = destinationDevice.DeviceData.Authentication.TrackCollection.Copy
            ' The public user is sent as a CUserInfo whose AuthUserSetting is the
            ' PublicUserSetting of the converted auth setting, and it is registered only when
            ' isPublicOn is True.
            Dim anonymousAbbr As New DataObject.Device.UserAuth.CUserInfo

            Dim isExecuteSuccess As Boolean
            Dim isNotAuthServer As Boolean

            anonymousAbbr.AuthUserSetting = destinationDevice.DeviceData.Authentication.AuthSetting.PublicUserSetting
            If Not SetAuthPermanentSetting(destinationDevice) Then
                LastError = CSdkSequence.ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            isExecuteSuccess = True

            If isPublicOn(destinationDevice.DeviceData.Authentication.AuthSetting) AndAlso Not RegistPublicUserSetting(anonymousAbbr) Then
                LastError = CSdkSequence.ESDKLIBERROR.SET_AUTHSETTING
                isExecuteSuccess = False
            End If

            If isTrackManagementOn(destinationDevice.DeviceData.Authentication.AuthSetting) AndAlso Not RegistTrackSettingForBulkCopy(trackList) Then
                LastError = CSdkSequence.ESDKLIBERROR.SET_TRACK
                isExecuteSuccess = False
            End If
            ' isNotAuthServer is True unless the auth mode is server-based, and it is handed to
            ' user registration.
            isNotAuthServer = True
            If destinationDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                isNotAuthServer = False
            End If

            If isUserAuthOn(destinationDevice.DeviceData.Authentication.AuthSetting) Then
                ' Track names on the users are resolved to IDs only when track management is on;
                ' this runs after track registration, against the same trackList instance that
                ' registration received.
                If isTrackManagementOn(destinationDevice.DeviceData.Authentication.AuthSetting) Then
                    updateLinkTrackID(userAbbrs, trackList)
                End If
                If Not RegistUserAuthSettingForBulkCopy(userAbbrs, isNotAuthServer) Then
                    LastError = CSdkSequence.ESDKLIBERROR.SET_USERAUTH
                    isExecuteSuccess = False
                End If
            End If

            Return isExecuteSuccess
        End Function

        ''' <summary>
        ''' update Link trackId
        ''' </summary>
        ''' <param name="userList"></param>
        ''' <param name="trackList"></param>
        ''' <remarks>
        ''' 1)LinkType is Track
        ''' 2)LinkTarget is updated 
        ''' </remarks>
        Private Sub updateLinkTrackID(ByVal userList As DataObject.Device.UserAuth.CUserInfoCollection, ByVal trackList As DataObject.Device.UserAuth.CTrackInfoCollection)
            ' If either list is Nothing, every user is left untouched.
            If userList Is Nothing Then
                Exit Sub
            End If
            If trackList Is Nothing Then
                Exit Sub
            End If

            Dim i As Integer
            Dim user As DataObject.Device.UserAuth.CUserInfo
            Dim track As DataObject.Device.UserAuth.CTrackInfo
            For i = 0 To (userList.Count - 1)
                user = userList.Item(i)
                ' Users with no track name (Nothing or "") are skipped. Otherwise the name is
                ' looked up in trackList: a hit copies that track's TrackID onto the user, and a
                ' miss clears both the name and the ID so the user does not point at a missing
                ' track. Example: TrackName "Sales" with a track "Sales" whose ID is "5" gives
                ' TrackID "5"; with no such track, both fields become "".
                If user.AuthUserSetting.TrackName Is Nothing Then
                ElseIf "" = user.AuthUserSetting.TrackName Then
                ElseIf "" <> user.AuthUserSetting.TrackName Then
                    track = trackList.ItemByTrackName(user.AuthUserSetting.TrackName)
                    If track Is Nothing Then
                        user.AuthUserSetting.TrackName = ""
                        user.AuthUserSetting.TrackID = ""
                    Else
                        user.AuthUserSetting.TrackID = track.TrackSetting.TrackID
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Replaces the device's whole address book. It deletes program keys, then groups, then
        ''' abbreviated numbers, and registers them back in the reverse order, so each kind is
        ''' registered after the entries it refers to. The entries come from collections taken from
        ''' DeviceData before any delete. The first failing call returns False with its own
        ''' LastError, and no later step is attempted.
        ''' </summary>
        Protected Function WriteAddressDataBulkCopy(ByVal _Device As CDevice) As Boolean

            Dim userAbbrs As DataObject.Device.Address.CAbbrCollection = _Device.DeviceData.Address.AbbrCollection.Copy
            Dim groupAbbrs As DataObject.Device.Address.CGroupAbbrCollection = _Device.DeviceData.Address.GroupAbbrCollection.Copy
            Dim programKeys As DataObject.Device.Address.CProgramKeyCollection = _Device.DeviceData.Address.ProgramKeyCollection.Copy

            If Not DeleteProgramKeyAll() Then
                LastError = CSdkSequence.ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If

            If Not DeleteGroupAbbrAll() Then
                LastError = CSdkSequence.ESDKLIBERROR.DELETE_GROUP_ABBR
                Return False
            End If

            If Not DeleteAbbrAll() Then
                LastError = CSdkSequence.ESDKLIBERROR.DELETE_ABBR
                Return False
            End If
            Dim unReg_AbbrCollection As New DataObject.Device.Address.CAbbrCollection
            If Not RegistAbbrForBulkCopy(userAbbrs, unReg_AbbrCollection) Then
                LastError = CSdkSequence.ESDKLIBERROR.REGIST_ABBR
                Return False
            End If


            Dim unreg_GroupAbbrCollection As New DataObject.Device.Address.CGroupAbbrCollection
            If Not RegistGroupAbbrForBulkCopy(groupAbbrs, unreg_GroupAbbrCollection) Then
                LastError = CSdkSequence.ESDKLIBERROR.REGIST_GROUPABBR
                Return False
            End If

            Dim unreg_ProgramKeyCollection As New DataObject.Device.Address.CProgramKeyCollection
            If Not RegistProgramKeyForBulkCopy(programKeys, unreg_ProgramKeyCollection) Then
                LastError = CSdkSequence.ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If
            Return True
        End Function


#End Region

#End Region

#Region "Property"
        ''' <summary>
        ''' Both the getter and the setter go through Copy rather than handing out m_SourceDevice
        ''' itself; setting Nothing fails on Value.Copy, and so does reading the property before it
        ''' is set.
        ''' </summary>
        Public Property Device() As DataObject.CDevice Implements IExecutableTask.Device
            Get
                Return m_SourceDevice.Copy
            End Get
            Set(ByVal Value As DataObject.CDevice)
                m_SourceDevice = Value.Copy
            End Set
        End Property

        ''' <summary>
        ''' Held by reference: ExecuteBulkCopyWrite writes ResultStatus into this object, so a
        ''' caller that holds it sees the outcome.
        ''' </summary>
        Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IExecutableTask.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' This class only stores and returns the value.
        ''' </summary>
        Public Property ErrorCode() As IExecutableTask.EErrorCode Implements IExecutableTask.ErrorCode
            Get
                Return m_ErrorCode
            End Get
            Set(ByVal Value As IExecutableTask.EErrorCode)
                m_ErrorCode = Value
            End Set
        End Property

        ''' <summary>
        ''' False until a run completes its success path.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IExecutableTask.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' Changing it after construction does not redirect the logger, which the constructor
        ''' already opened with the earlier name.
        ''' </summary>
        Public Property LogFileName() As String Implements IExecutableTask.LogFileName
            Get
                Return m_LogFileName
            End Get
            Set(ByVal Value As String)
                m_LogFileName = Value
            End Set
        End Property

        Public Event NextProgress(ByVal progressPercentage As Double) Implements IExecutableTask.NextProgress

        ''' <summary>
        ''' Always returns Nothing and ignores any form assigned.
        ''' </summary>
        Public Property Parent() As System.Windows.Forms.Form Implements IExecutableTask.Parent
            Get
                Return Nothing
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)

            End Set
        End Property
        ''' <summary>
        ''' Shadows an event of the same name in the base class; it is raised here only once, with
        ''' False, during the final cleanup.
        ''' </summary>
        Public Shadows Event PauseProgress(ByVal visible As Boolean) Implements IExecutableTask.PauseProgress

        Public Event TaskEnd() Implements IExecutableTask.TaskEnd


        Public Property DeviceDataList() As DataObject.IDevice() Implements IExecutableTask.DeviceDataList
            Get
                Return m_DeviceDataList
            End Get
            Set(ByVal Value As DataObject.IDevice())
                m_DeviceDataList = Value
            End Set
        End Property

        ''' <summary>
        ''' Linear search that returns the first item whose Key equals the given key, or Nothing
        ''' when none does; a Nothing list makes the For Each throw.
        ''' </summary>
        Public Function GetDevice(ByVal key As String) As DataObject.IDevice Implements IExecutableTask.GetDevice
            Dim deviceItem As DataObject.IDevice
            For Each deviceItem In m_DeviceDataList
                If (deviceItem.Key.Equals(key)) Then
                    Return deviceItem
                End If
            Next
            Return Nothing

        End Function

#End Region
    End Class
End Namespace
