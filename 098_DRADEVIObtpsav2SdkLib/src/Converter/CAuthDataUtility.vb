' Picks, from a device's authentication data, the user, track, box and public-user entries to send
' for registration, deletion or box reassignment, and applies the settings a high security level
' requires. Users and tracks are chosen by their EditFlag and by whether AuthNo or TrackID holds a
' real number, where Nothing, "" and "0" all count as unnumbered. Each chosen item is added as its
' Copy result, never as the collection's own instance. The register builders also write "0" into
' unnumbered source items before copying them, so later calls see "0" rather than an empty value.
' CreateRegistBoxList takes a user list such as the ones these builders return and pairs each new
' user with a free box ID.
Imports DataObj = DRADEVIO.bt.psa.v2.DataObject
Imports SdkLib = DRADEVIO.bt.psa.v2.SdkLib

Namespace Converter
    ''' <summary>
    ''' [Description] : DATA OBJECT(Glue layer) authentication processing utility class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthDataUtility

        ''' <summary>
        ''' Collects users flagged Appended or NotRegistered; both kinds are sent for registration,
        ''' unlike CreateAppendUserList, which takes only Appended.
        ''' </summary>
        Public Shared Function CreateRegistUserList(ByVal device As DataObj.CDevice) As DataObj.Device.UserAuth.CUserInfoCollection
            Dim userList As DataObj.Device.UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim appendList As New DataObj.Device.UserAuth.CUserInfoCollection
            Dim oneUser As DataObj.Device.UserAuth.CUserInfo
            For i As Integer = 0 To userList.Count - 1
                oneUser = userList.Item(i)
                If oneUser.EditFlag = DataObj.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                    oneUser.EditFlag = DataObj.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                    ' In Visual Basic a String compared with = to Nothing is also true for "", so
                    ' this test catches both cases; the "0" is written into the device's own item,
                    ' not only into the copy.
                    If oneUser.AuthUserSetting.AuthNo = Nothing OrElse oneUser.AuthUserSetting.AuthNo.Equals("") Then
                        oneUser.AuthUserSetting.AuthNo = "0"
                    End If
                    appendList.Add(oneUser.Copy)
                End If
            Next

            Return appendList
        End Function

        ''' <summary>
        ''' Same filter as CreateRegistUserList but limited to Appended users, so NotRegistered
        ''' entries stay out of the list.
        ''' </summary>
        Public Shared Function CreateAppendUserList(ByVal device As DataObj.CDevice) As DataObj.Device.UserAuth.CUserInfoCollection
            Dim userList As DataObj.Device.UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim appendList As New DataObj.Device.UserAuth.CUserInfoCollection
            Dim oneUser As DataObj.Device.UserAuth.CUserInfo
            For i As Integer = 0 To userList.Count - 1
                oneUser = userList.Item(i)
                If oneUser.EditFlag = DataObj.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    If oneUser.AuthUserSetting.AuthNo = Nothing OrElse oneUser.AuthUserSetting.AuthNo.Equals("") Then
                        oneUser.AuthUserSetting.AuthNo = "0"
                    End If
                    appendList.Add(oneUser.Copy)
                End If
            Next

            Return appendList
        End Function

        Public Shared Function GetRegisteredData(ByVal _UserInfoCollection As DataObj.Device.UserAuth.CUserInfoCollection) As DataObj.Device.UserAuth.CUserInfoCollection
            Dim userList As DataObj.Device.UserAuth.CUserInfoCollection = _UserInfoCollection
            Dim appendList As New DataObj.Device.UserAuth.CUserInfoCollection
            Dim oneUser As DataObj.Device.UserAuth.CUserInfo
            For i As Integer = 0 To userList.Count - 1
                oneUser = userList.Item(i)
                ' Users without a real number are skipped, including those given the "0"
                ' placeholder by the register builders; only numbered users are returned, as
                ' copies.
                Select Case oneUser.AuthUserSetting.AuthNo
                    Case Nothing
                        Continue For
                    Case ""
                        Continue For
                    Case "0"
                        Continue For
                    Case Else
                        appendList.Add(oneUser.Copy)
                End Select
            Next
            Return appendList
        End Function

        ''' <summary>
        ''' Track counterpart of the overload above, filtering on TrackID with the same three
        ''' skipped values.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _TrackInfoCollection As DataObj.Device.UserAuth.CTrackInfoCollection) As DataObj.Device.UserAuth.CTrackInfoCollection
            Dim trackList As DataObj.Device.UserAuth.CTrackInfoCollection = _TrackInfoCollection
            Dim appendList As New DataObj.Device.UserAuth.CTrackInfoCollection
            Dim oneTrack As DataObj.Device.UserAuth.CTrackInfo
            For i As Integer = 0 To trackList.Count - 1
                oneTrack = trackList.Item(i)
                Select Case oneTrack.TrackSetting.TrackID
                    Case Nothing
                        Continue For
                    Case ""
                        Continue For
                    Case "0"
                        Continue For
                    Case Else
                        appendList.Add(oneTrack.Copy)
                End Select
            Next
            Return appendList
        End Function

        ''' <summary>
        ''' Wraps a copy of the public user settings in a new CUserInfo so it can pass through the
        ''' converters that take a CUserInfo; all other fields stay at their defaults.
        ''' </summary>
        Public Shared Function GetPublicUserSetting(ByVal _AuthSetting As DataObj.Device.UserAuth.CAuthSetting) As DataObj.Device.UserAuth.CUserInfo
            Dim user As New DataObj.Device.UserAuth.CUserInfo
            user.AuthUserSetting = _AuthSetting.PublicUserSetting.Copy
            Return user
        End Function

        ''' <summary>
        ''' Same as GetPublicUserSetting, but reads the settings from the device instead of from a
        ''' given CAuthSetting.
        ''' </summary>
        Public Shared Function CreateRegistPublicUserSetting(ByVal device As DataObj.CDevice) As DataObj.Device.UserAuth.CUserInfo
            Dim user As New DataObj.Device.UserAuth.CUserInfo
            user.AuthUserSetting = device.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy
            Return user
        End Function

        Public Shared Function CreateRegistTrackList(ByVal device As DataObj.CDevice) As DataObj.Device.UserAuth.CTrackInfoCollection
            Dim trackList As DataObj.Device.UserAuth.CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim appendList As New DataObj.Device.UserAuth.CTrackInfoCollection
            Dim oneTrack As DataObj.Device.UserAuth.CTrackInfo
            For i As Integer = 0 To trackList.Count - 1
                oneTrack = trackList.Item(i)
                If oneTrack.EditFlag = DataObj.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                    oneTrack.EditFlag = DataObj.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                    ' An empty or missing TrackID becomes "0" in the device's own track, matching
                    ' the handling of AuthNo for users.
                    If oneTrack.TrackSetting.TrackID = Nothing OrElse oneTrack.TrackSetting.TrackID.Equals("") Then
                        oneTrack.TrackSetting.TrackID = "0"
                    End If
                    appendList.Add(oneTrack.Copy)
                End If
            Next
            Return appendList
        End Function

        ''' <summary>
        ''' Returns copies of Deleted users that hold a real AuthNo; a user that never got a number
        ''' has nothing to delete and is left out.
        ''' </summary>
        Public Shared Function CreateDeleteUserList(ByVal device As DataObj.CDevice) As DataObj.Device.UserAuth.CUserInfoCollection
            Dim userList As DataObj.Device.UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim appendList As New DataObj.Device.UserAuth.CUserInfoCollection
            Dim oneUser As DataObj.Device.UserAuth.CUserInfo
            For i As Integer = 0 To userList.Count - 1
                oneUser = userList.Item(i)
                If oneUser.EditFlag = DataObj.Device.Common.CEnumDefine.EEditFlag.Deleted AndAlso _
                    oneUser.AuthUserSetting.AuthNo IsNot Nothing AndAlso _
                    (Not oneUser.AuthUserSetting.AuthNo.Equals("")) AndAlso _
                    (Not oneUser.AuthUserSetting.AuthNo.Equals("0")) Then
                    appendList.Add(oneUser.Copy)
                End If
            Next

            Return appendList
        End Function

        ''' <summary>
        ''' For each Deleted user with a real AuthNo, gathers copies of every box whose owner
        ''' matches that user's UserName, as found by ItemByOwner; owners are matched by name, not
        ''' by number.
        ''' </summary>
        Public Shared Function CreateChangeToPublicUserList(ByVal device As DataObj.CDevice) As DataObj.Device.Box.CUserBoxList
            Dim userList As DataObj.Device.UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim boxList As New DataObj.Device.Box.CUserBoxList

            Dim oneUser As DataObj.Device.UserAuth.CUserInfo
            For i As Integer = 0 To userList.Count - 1
                oneUser = userList.Item(i)
                If oneUser.EditFlag = DataObj.Device.Common.CEnumDefine.EEditFlag.Deleted AndAlso _
                      oneUser.AuthUserSetting.AuthNo IsNot Nothing AndAlso _
                      (Not oneUser.AuthUserSetting.AuthNo.Equals("")) AndAlso _
                      (Not oneUser.AuthUserSetting.AuthNo.Equals("0")) Then
                    Dim authno As String = oneUser.AuthUserSetting.AuthNo
                    Dim tmpBoxList As DataObj.Device.Box.CUserBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByOwner(oneUser.AuthUserSetting.UserName)
                    For Each oneBox As DataObj.Device.Box.CBoxInfo In tmpBoxList
                        boxList.Add(oneBox.Copy)
                    Next
                End If
            Next

            Return boxList
        End Function

        ''' <summary>
        ''' Returns copies of Deleted tracks that hold a real TrackID, using the same skip rule as
        ''' CreateDeleteUserList.
        ''' </summary>
        Public Shared Function CreateDeleteTrackList(ByVal device As DataObj.CDevice) As DataObj.Device.UserAuth.CTrackInfoCollection
            Dim trackList As DataObj.Device.UserAuth.CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim appendList As New DataObj.Device.UserAuth.CTrackInfoCollection
            Dim oneTrack As DataObj.Device.UserAuth.CTrackInfo
            For i As Integer = 0 To trackList.Count - 1
                oneTrack = trackList.Item(i)
                If oneTrack.EditFlag = DataObj.Device.Common.CEnumDefine.EEditFlag.Deleted AndAlso _
                     oneTrack.TrackSetting.TrackID IsNot Nothing AndAlso _
                     (Not oneTrack.TrackSetting.TrackID.Equals("")) AndAlso _
                     (Not oneTrack.TrackSetting.TrackID.Equals("0")) Then
                    appendList.Add(oneTrack.Copy)
                End If
            Next
            Return appendList
        End Function

        ''' <summary>
        ''' Builds one private box per Appended or NotRegistered user, named after the user's AuthNo
        ''' and owned by the user's UserName.
        ''' </summary>
        Public Shared Function CreateRegistBoxList(ByVal appendUserList As DataObj.Device.UserAuth.CUserInfoCollection, ByVal existBoxList As DataObj.Device.Box.CUserBoxList, ByVal bulletinBoardBoxIDList As ArrayList) As DataObj.Device.Box.CUserBoxList
            Dim registBoxList As New DataObj.Device.Box.CUserBoxList
            ' Returns an empty list for Nothing or an empty user list, before existBoxList is
            ' touched, so existBoxList may be Nothing in that case.
            If appendUserList Is Nothing OrElse appendUserList.Count = 0 Then
                Return registBoxList
            End If

            ' Asks for as many free IDs as there are users; the bulletin board ID list is passed
            ' along so GetEmptyBoxId can take those IDs into account.
            Dim emptyBoxIDList As ArrayList = existBoxList.GetEmptyBoxId(appendUserList.Count, bulletinBoardBoxIDList)
            Dim oneUser As DataObj.Device.UserAuth.CUserInfo
            Dim addBoxInfo As DataObj.Device.Box.CBoxInfo
            For i As Integer = 0 To appendUserList.Count - 1
                oneUser = appendUserList.Item(i)
                If oneUser.EditFlag = DataObj.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                    oneUser.EditFlag = DataObj.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                    addBoxInfo = New DataObj.Device.Box.CBoxInfo
                    ' The ID is picked by the user's own index, not by a count of boxes made, so a
                    ' skipped user leaves its ID unused: for users [Appended, Deleted, Appended]
                    ' the boxes get the IDs at positions 0 and 2. If GetEmptyBoxId returns fewer
                    ' IDs than there are users, Item(i) throws an ArgumentOutOfRangeException.
                    addBoxInfo.BoxID = Convert.ToString(emptyBoxIDList.Item(i))
                    addBoxInfo.CreateInf.UserName = oneUser.AuthUserSetting.UserName
                    addBoxInfo.ComInf.BoxAttribute.Attribute = "Private"
                    addBoxInfo.ComInf.BoxName = oneUser.AuthUserSetting.AuthNo
                    ' Boolean settings in these data objects are held as text, so "False" is
                    ' written through Boolean.FalseString.
                    addBoxInfo.ValidPassword = Boolean.FalseString
                    registBoxList.Add(addBoxInfo.Copy)
                End If
            Next
            Return registBoxList
        End Function

        ''' <summary>
        ''' [Description] : When security was set in high, some permanent information settings are needed to be overwritten.
        ''' </summary>
        ''' <param name="security"></param>
        ''' <param name="authSetting"></param>
        ''' <remarks></remarks>
        Public Shared Sub ForceChangeForSecurityHigh(ByVal security As DataObj.Device.AdminSetting.Permanent.CSecurity, ByVal authSetting As DataObj.Device.UserAuth.CAuthSetting)
            ' Nothing changes unless the level is high; when it is, the three settings are forced
            ' to "False" in the given object whatever the caller set.
            If Not security.IsSerurityLevelHigh Then Return
            authSetting.AuthMode.PublicUser = Boolean.FalseString
            authSetting.AuthMode.ListOn = Boolean.FalseString
            authSetting.CommonMode.NoAuthPrintOn = Boolean.FalseString
        End Sub


    End Class
End Namespace
