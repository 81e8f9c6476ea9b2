' Builds the lists of users, tracks and boxes that must be registered, changed or deleted, by
' filtering the device's authentication data on each item's EditFlag. Most builders read
' device.DeviceData.Authentication, keep items whose flag matches, and add each item's Copy() to a
' new collection. The register builders write "0" into an empty AuthNo or TrackID, and the getters
' and delete builders treat Nothing, "" and "0" as not registered. The biometric and IC card
' builders compare an edited list with a source list looked up by numeric AuthNo. UpdateAuthNo
' copies AuthNo values across by UserName, and CreateRegistBoxList names each new private box
' after the AuthNo the user holds at that moment.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Box
Imports CEnumDefine = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine
Namespace Converter
	Public Class CAuthDataUtility

        ''' <summary>
        ''' HA版暫定実装
        ''' </summary>
        ''' <param name="device">デバイスデータ</param>
        ''' <returns></returns>
        ''' <remarks>2009.04.07</remarks>
        Public Shared Function CreateRegistUserList( _
                ByVal device As CDevice _
                ) As CUserInfoCollection

            Dim prmUserInfoColl As CUserInfoCollection
            Dim prmUserInfo As CUserInfo

            With device.DeviceData.Authentication
                prmUserInfoColl = .UserCollection
            End With


            CreateRegistUserList = New CUserInfoCollection
            With prmUserInfoColl
                Dim i As Integer
                For i = 0 To .Count - 1
                    prmUserInfo = .Item(i)
                    With prmUserInfo
                        ' New and modified users are both sent. Deleted users are left for
                        ' CreateDeleteUserList.
                        If .EditFlag = CEnumDefine.EEditFlag.Appended OrElse .EditFlag = CEnumDefine.EEditFlag.Modified Then

                            ' A Nothing or empty AuthNo becomes "0" on the item inside the
                            ' device's own collection before it is copied, so the device data
                            ' changes too. Later calls such as GetRegisteredData and
                            ' CreateDeleteUserList then treat that user as not registered.
                            If String.IsNullOrEmpty(.AuthUserSetting.AuthNo) OrElse .AuthUserSetting.AuthNo.Equals("") Then
                                .AuthUserSetting.AuthNo = "0"
                            End If
                            CreateRegistUserList.Add(.Copy())
                        End If
                    End With
                Next
            End With

        End Function
        ''' <summary>
        ''' Returns copies of users whose AuthData is not Nothing or empty and who are either
        ''' Appended, or Modified with AuthData that differs from the source entry with the same
        ''' AuthNo. Users with any other flag are skipped. Example: a Modified user with AuthNo "12"
        ''' and AuthData "X" is left out when source entry 12 also holds "X", and included when it
        ''' holds "Y".
        ''' </summary>
        Public Shared Function CreateBiometricRegiserUserList(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
            Dim outList As New CUserInfoCollection
            Dim source_userInfo As CUserInfo
            Dim ui As CUserInfo
            For Each ui In userList
                ' A Nothing AuthData skips the user here, exactly as an empty one does on the next
                ' check.
                If Not ui.UserAuthData.AuthData Is Nothing Then
                    If ("".Equals(ui.UserAuthData.AuthData)) Then
                        Continue For
                    End If

                    ' 2011.11.08 Add the process for Compatibility Start
                    If ui.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        outList.Add(ui.Copy)
                    ElseIf ui.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        ' A Modified user's AuthNo must parse as an integer. Convert.ToInt32 throws
                        ' FormatException on non-numeric text and gives 0 for Nothing. The number
                        ' must also find an entry in sourceUserList, because that entry's AuthData
                        ' is read next.
                        source_userInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(ui.AuthUserSetting.AuthNo))
                        If Not ui.UserAuthData.AuthData.Equals(source_userInfo.UserAuthData.AuthData) Then
                            outList.Add(ui.Copy)
                        End If
                    End If
                    ' 2011.11.08 Add the process for Compatibility End

                End If
            Next

            Return outList
        End Function
        ''' <summary>
        ''' Applies the same selection rules as CreateBiometricRegiserUserList. Appended users with
        ''' data are always taken, and Modified users are taken only when their AuthData differs
        ''' from the source entry's.
        ''' </summary>
        Public Shared Function CreateIcCardRegiserUserList(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
            Dim outList As New CUserInfoCollection
            Dim source_userInfo As CUserInfo
            Dim ui As CUserInfo

            For Each ui In userList
                If Not ui.UserAuthData.AuthData Is Nothing Then
                    If ("".Equals(ui.UserAuthData.AuthData)) Then
                        Continue For
                    End If

                    '2011.11.08 Add the process for Compatibility Start
                    If ui.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        outList.Add(ui.Copy)
                    ElseIf ui.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        ' As in the biometric list, AuthNo must parse as an integer and must match
                        ' an entry in sourceUserList, because that entry's AuthData is read on the
                        ' next line.
                        source_userInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(ui.AuthUserSetting.AuthNo))
                        If Not ui.UserAuthData.AuthData.Equals(source_userInfo.UserAuthData.AuthData) Then
                            outList.Add(ui.Copy)
                        End If
                    End If
                    '2011.11.08 Add the process for Compatibility End

                End If
            Next

            Return outList
        End Function
        ''' <summary>
        ''' Finds users whose authentication data has been cleared. A user that is neither Appended
        ''' nor Deleted, and whose own AuthData is Nothing or empty, is included when the source
        ''' entry with the same AuthNo still has AuthData. Unlike the register lists, the user
        ''' object itself is added, not a copy.
        ''' </summary>
        Public Shared Function CreateBiometricDeleteUserList(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
            Dim outList As New CUserInfoCollection
            Dim source_userInfo As CUserInfo
            Dim userInfo As CUserInfo
            For Each userInfo In userList
                If Not (userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Deleted) Then
                    If userInfo.UserAuthData.AuthData Is Nothing OrElse _
                      "".Equals(userInfo.UserAuthData.AuthData) Then
                        ' Convert.ToInt32 gives 0 for a Nothing AuthNo and throws FormatException
                        ' on non-numeric text. A lookup that finds nothing is handled by the
                        ' Nothing check below.
                        source_userInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))
                        If Not source_userInfo Is Nothing AndAlso _
                            Not source_userInfo.UserAuthData Is Nothing AndAlso _
                            Not "".Equals(source_userInfo.UserAuthData.AuthData) Then
                            outList.Add(userInfo)
                        End If
                    End If
                End If
            Next
            Return outList
        End Function

        ''' <summary>
        ''' Uses the same rules as CreateBiometricDeleteUserList: kept users lost their AuthData in
        ''' userList while their source entry still has some, and they are added without copying.
        ''' </summary>
        Public Shared Function CreateIcCardDeleteUserList(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
            Dim outList As New CUserInfoCollection
            Dim source_userInfo As CUserInfo
            Dim userInfo As CUserInfo
            For Each userInfo In userList
                If Not (userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Deleted) Then
                    If userInfo.UserAuthData.AuthData Is Nothing OrElse _
                      "".Equals(userInfo.UserAuthData.AuthData) Then
                        source_userInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))
                        If Not source_userInfo Is Nothing AndAlso _
                            Not source_userInfo.UserAuthData Is Nothing AndAlso _
                            Not "".Equals(source_userInfo.UserAuthData.AuthData) Then
                            outList.Add(userInfo)
                        End If
                    End If
                End If
            Next
            Return outList
        End Function

        ''' <summary>
        ''' HA版暫定実装
        ''' </summary>
        ''' <param name="device">デバイスデータ</param>
        ''' <returns></returns>
        ''' <remarks>2009.04.07</remarks>
        Public Shared Function CreateAppendUserList( _
                ByVal device As CDevice _
                ) As CUserInfoCollection

            Dim prmUserInfoColl As CUserInfoCollection
            Dim prmUserInfo As CUserInfo

            With device.DeviceData.Authentication
                prmUserInfoColl = .UserCollection
            End With


            ' Only Appended users are taken, so Modified users are not included. The same "0"
            ' normalization as CreateRegistUserList applies, and it also writes into the device's
            ' collection.
            CreateAppendUserList = New CUserInfoCollection
            With prmUserInfoColl
                Dim i As Integer
                For i = 0 To .Count - 1
                    prmUserInfo = .Item(i)
                    With prmUserInfo
                        If .EditFlag = CEnumDefine.EEditFlag.Appended Then

                            If String.IsNullOrEmpty(.AuthUserSetting.AuthNo) OrElse .AuthUserSetting.AuthNo.Equals("") Then
                                .AuthUserSetting.AuthNo = "0"
                            End If
                            CreateAppendUserList.Add(.Copy())
                        End If
                    End With
                Next
            End With

        End Function

        ''' <summary>
        ''' 登録されている認証データを返す
        ''' </summary>
        Public Shared Function GetRegisteredData( _
                ByVal _UserInfoCollection As CUserInfoCollection _
                ) As CUserInfoCollection

            Dim i As Integer
            Dim prmUserInfo As CUserInfo
            Dim authNo As String

            Dim parUserInfoColl As CUserInfoCollection


            parUserInfoColl = _UserInfoCollection


            ' 登録されている認証データを返す
            GetRegisteredData = New CUserInfoCollection
            With parUserInfoColl
                For i = 0 To .Count - 1
                    prmUserInfo = .Item(i)

                    With prmUserInfo
                        authNo = .AuthUserSetting.AuthNo

                        ' An AuthNo of Nothing, "" or "0" marks a user as not registered, and such
                        ' users are left out. Example: AuthNo values "3", "", "0" and Nothing give
                        ' a result holding only the "3" user.
                        If Not IsNothing(authNo) Then
                            If authNo.Equals("") Then
                                Continue For
                            End If
                            If authNo.Equals("0") Then
                                Continue For
                            End If
                            GetRegisteredData.Add(.Copy())
                        End If
                    End With
                Next
            End With

            Return GetRegisteredData

        End Function

        ''' <summary>
        ''' 登録されている認証データを返す
        ''' </summary>
        Public Shared Function GetRegisteredData( _
               ByVal _TrackInfoCollection As CTrackInfoCollection _
               ) As CTrackInfoCollection
            ' Uses the same rule as the user overload, applied to TrackID. The result is returned
            ' through the function-name variable because there is no Return statement.
            Dim i As Integer
            Dim trackInfo As CTrackInfo
            Dim trackId As String

            ' 登録されている認証データを返す
            GetRegisteredData = New CTrackInfoCollection
            With _TrackInfoCollection
                For i = 0 To .Count - 1
                    trackInfo = .Item(i)

                    With trackInfo
                        trackId = .TrackSetting.TrackID
                        If Not IsNothing(trackId) Then
                            If trackId.Equals("") Then
                                Continue For
                            End If
                            If trackId.Equals("0") Then
                                Continue For
                            End If
                            GetRegisteredData.Add(.Copy())
                        End If
                    End With
                Next
            End With

        End Function

        ''' <summary>
        ''' 一般ユーザの取得
        ''' </summary>
        ''' <returns>一般ユーザ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPublicUserSetting(ByVal _AuthSetting As CAuthSetting) As CUserInfo

            ' Only AuthUserSetting is filled, with a copy of PublicUserSetting. Every other member
            ' keeps whatever the CUserInfo constructor sets.
            GetPublicUserSetting = New CUserInfo
            GetPublicUserSetting.AuthUserSetting = _AuthSetting.PublicUserSetting.Copy()

        End Function
        Public Shared Function CreateRegistPublicUserSetting(ByVal device As CDevice) As CUserInfo

            ' Does the same as GetPublicUserSetting, but reads the public user setting through the
            ' device's Authentication.AuthSetting.
            CreateRegistPublicUserSetting = New CUserInfo
            CreateRegistPublicUserSetting.AuthUserSetting = device.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy()

        End Function
        Public Shared Function CreateRegistTrackList( _
                ByVal device As CDevice _
                ) As CTrackInfoCollection

            Dim prmTrackInfoColl As CTrackInfoCollection
            Dim prmTrackInfo As CTrackInfo

            With device.DeviceData.Authentication
                prmTrackInfoColl = .TrackCollection
            End With

            ' Takes Appended and Modified tracks. An empty TrackID becomes "0" on the track in the
            ' device collection before it is copied, in the same way as AuthNo in
            ' CreateRegistUserList.
            CreateRegistTrackList = New CTrackInfoCollection
            With prmTrackInfoColl
                Dim i As Integer
                For i = 0 To .Count - 1
                    prmTrackInfo = .Item(i)
                    With prmTrackInfo
                        If .EditFlag = CEnumDefine.EEditFlag.Appended OrElse .EditFlag = CEnumDefine.EEditFlag.Modified Then
                            If String.IsNullOrEmpty(.TrackSetting.TrackID) OrElse .TrackSetting.TrackID.Equals("") Then
                                .TrackSetting.TrackID = "0"
                            End If
                            CreateRegistTrackList.Add(.Copy())
                        End If
                    End With
                Next
            End With

        End Function

        ''' <summary>
        ''' 削除を行うユーザーリストの作成
        ''' </summary>
        ''' <param name="device">機器データ</param>
        ''' <returns>削除を行うユーザーリスト</returns>
        ''' <remarks>2009.04.07 作成</remarks>
        Public Shared Function CreateDeleteUserList( _
                ByVal device As CDevice _
                ) As CUserInfoCollection

            Dim prmUserInfoColl As CUserInfoCollection
            Dim prmUserInfo As CUserInfo

            With device.DeviceData.Authentication
                prmUserInfoColl = .UserCollection
            End With

            ' Takes only Deleted users with a real AuthNo, meaning not Nothing, "" or "0". A
            ' deleted user that was never given a number is not sent for deletion.
            CreateDeleteUserList = New CUserInfoCollection
            With prmUserInfoColl
                Dim i As Integer
                For i = 0 To .Count - 1
                    prmUserInfo = .Item(i)
                    With prmUserInfo
                        If .EditFlag = CEnumDefine.EEditFlag.Deleted Then
                            If Not .AuthUserSetting.AuthNo Is Nothing AndAlso _
                            (Not .AuthUserSetting.AuthNo.Equals("") AndAlso _
                            Not .AuthUserSetting.AuthNo.Equals("0")) Then
                                CreateDeleteUserList.Add(.Copy())
                            End If
                        End If
                    End With
                Next
            End With

        End Function

        Public Shared Function CreateChangeToPublicUserList( _
                ByVal device As CDevice _
                ) As CUserBoxList
            Dim prmUserInfoColl As CUserInfoCollection
            Dim prmUserInfo As CUserInfo

            With device.DeviceData.Authentication
                prmUserInfoColl = .UserCollection
            End With

            Dim authNo As String
            Dim boxList As CUserBoxList

            ' For each Deleted user with a real AuthNo, collects copies of every box in
            ' DeviceDataB02 that ItemByOwner returns for the user's UserName. Boxes are matched by
            ' name, not by AuthNo.
            CreateChangeToPublicUserList = New CUserBoxList
            With prmUserInfoColl
                Dim i As Integer
                For i = 0 To .Count - 1
                    prmUserInfo = .Item(i)
                    With prmUserInfo
                        If .EditFlag = CEnumDefine.EEditFlag.Deleted Then
                            If Not .AuthUserSetting.AuthNo Is Nothing AndAlso _
                            (Not .AuthUserSetting.AuthNo.Equals("") AndAlso _
                            Not .AuthUserSetting.AuthNo.Equals("0")) Then
                                authNo = .AuthUserSetting.AuthNo
                                boxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByOwner(.AuthUserSetting.UserName)
                                For Each b As Device.Box.CBoxInfo In boxList
                                    CreateChangeToPublicUserList.Add(b.Copy)
                                Next

                            End If
                        End If
                    End With
                Next
            End With
        End Function

        ''' <summary>
        ''' Works like CreateChangeToPublicUserList, but for Deleted tracks with a real TrackID.
        ''' Their boxes are found with ItemByTrackID.
        ''' </summary>
        Public Shared Function CreateChangeGroupToPublicUserBoxList( _
            ByVal device As CDevice) As CUserBoxList
            With device.DeviceData.Authentication
                Dim trackInfo As CTrackInfo
                Dim prmTrackInfoColl As CTrackInfoCollection = .TrackCollection
                Dim CBoxlist As CUserBoxList
                CreateChangeGroupToPublicUserBoxList = New CUserBoxList
                Dim UserTrackID As String
                Dim i As Integer
                For i = 0 To prmTrackInfoColl.Count - 1
                    trackInfo = prmTrackInfoColl.Item(i)
                    With trackInfo
                        If .EditFlag = CEnumDefine.EEditFlag.Deleted Then
                            If Not .TrackSetting.TrackID Is Nothing AndAlso _
                            (Not .TrackSetting.TrackID.Equals("") AndAlso _
                            Not .TrackSetting.TrackID.Equals("0")) Then
                                UserTrackID = .TrackSetting.TrackID
                                CBoxlist = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByTrackID(UserTrackID)
                                For Each b As Device.Box.CBoxInfo In CBoxlist
                                    CreateChangeGroupToPublicUserBoxList.Add(b.Copy)
                                Next
                            End If
                        End If
                    End With
                Next
            End With
        End Function

        Public Shared Function CreateDeleteTrackList( _
                ByVal device As CDevice _
                ) As CTrackInfoCollection

            Dim prmTrackInfoColl As CTrackInfoCollection
            Dim prmTrackInfo As CTrackInfo

            With device.DeviceData.Authentication
                prmTrackInfoColl = .TrackCollection
            End With

            ' Takes only Deleted tracks whose TrackID is not Nothing, "" or "0", which is the same
            ' rule that CreateDeleteUserList applies to AuthNo.
            CreateDeleteTrackList = New CTrackInfoCollection
            With prmTrackInfoColl
                Dim i As Integer
                For i = 0 To .Count - 1
                    prmTrackInfo = .Item(i)
                    With prmTrackInfo
                        If .EditFlag = CEnumDefine.EEditFlag.Deleted Then
                            If Not .TrackSetting.TrackID Is Nothing AndAlso _
                            (Not .TrackSetting.TrackID.Equals("") AndAlso _
                            Not .TrackSetting.TrackID.Equals("0")) Then
                                CreateDeleteTrackList.Add(.Copy())
                            End If
                        End If
                    End With
                Next
            End With

        End Function

        ''' <summary>
        ''' データベースのユーザー情報から、登録、変更に使用する認証No、トラックIDを更新する
        ''' </summary>
        ''' <param name="sourceUserList">データベースから取得したユーザーリスト</param>
        ''' <param name="destUserList">認証No、トラックIDの更新を行うユーザーリスト</param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateAuthNo(ByVal sourceUserList As CUserInfoCollection, ByVal destUserList As CUserInfoCollection)
            Dim user1 As CUserInfo
            Dim user2 As CUserInfo
            Dim AuthNo As String
            ' Maps UserName to AuthNo from the source list. When two source users share a name,
            ' the later one wins, and a Nothing UserName makes the Hashtable throw
            ' ArgumentNullException.
            Dim l As Hashtable = New Hashtable
            For Each user1 In sourceUserList
                l.Item(user1.AuthUserSetting.UserName) = user1.AuthUserSetting.AuthNo
            Next

            For Each user2 In destUserList
                ' A name missing from the source gives Nothing from the Hashtable, which
                ' Convert.ToString turns into "". Example: with source {alice → "5"}, dest alice
                ' gets "5" and dest bob gets "". Both AuthUserSetting and UserAuthData receive the
                ' value, keeping the two in step.
                AuthNo = Convert.ToString(l.Item(user2.AuthUserSetting.UserName))
                user2.AuthUserSetting.AuthNo = AuthNo
                user2.UserAuthData.AuthNo = AuthNo
            Next
        End Sub
        Public Shared Function CreateRegistBoxList( _
                ByVal appendUserList As CUserInfoCollection, _
                ByVal existBoxList As CUserBoxList, _
                ByVal bulletinBoardBoxIDList As ArrayList) As CUserBoxList

            Dim resultList As New CUserBoxList
            ' An empty or Nothing user list returns an empty result before GetEmptyBoxId is
            ' called.
            If appendUserList Is Nothing OrElse appendUserList.Count = 0 Then
                Return resultList
            End If

            ' One empty box ID is requested for every user in the list, including users skipped
            ' below. Box i uses ID i, so the index follows the user's position. Example: with
            ' three users where user 1 has the limit on at 0, boxes are made for users 0 and 2
            ' with emptyBoxList(0) and emptyBoxList(2). Fewer returned IDs than users makes
            ' emptyBoxList(i) throw.
            Dim emptyBoxList As ArrayList = existBoxList.GetEmptyBoxId(appendUserList.Count, bulletinBoardBoxIDList)
            For i As Integer = 0 To appendUserList.Count - 1
                Dim userInfo As CUserInfo = appendUserList.Item(i)
                '2010.03.01 SystemAdmin削除
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    'ユーザー登録性能向上
                    If Not userInfo.AuthUserSetting.BoxNumberLimit.IsLimitOn OrElse _
                    (userInfo.AuthUserSetting.BoxNumberLimit.IsLimitOn And userInfo.AuthUserSetting.BoxNumberLimit.LimitValue > 0) Then

                        Dim boxInfo As New CBoxInfo
                        boxInfo.BoxID = Convert.ToString(emptyBoxList(i))
                        boxInfo.CreateInf.UserName = userInfo.AuthUserSetting.UserName
                        boxInfo.ComInf.BoxAttribute.Attribute = "Private"
                        ' The box is named after the user's current AuthNo, so the values present
                        ' when this runs, for example after UpdateAuthNo, are the ones stored.
                        boxInfo.ComInf.BoxName = userInfo.AuthUserSetting.AuthNo
                        boxInfo.ValidPassword = Boolean.FalseString

                        resultList.Add(boxInfo.Copy)
                    End If
                End If
            Next

            Return resultList
        End Function
        Public Shared Sub ForceChangeForSecurityHigh(ByVal security As Device.AdminSetting.Permanent.CSecurity, ByVal authSetting As CAuthSetting)
            ' Below the high security level the settings are left untouched. At the high level,
            ' public user, list and no-auth printing are switched off in place by writing "False"
            ' strings.
            If Not security.IsSerurityLevelHigh() Then
                Return
            End If
            authSetting.AuthMode.PublicUser = Boolean.FalseString
            authSetting.AuthMode.ListOn = Boolean.FalseString
            authSetting.CommonMode.NoAuthPrintOn = Boolean.FalseString
        End Sub
    End Class
End Namespace
