' Converts user-authentication records from the v2 UserAuth model into v1 UserInfo objects.
' CreateCollection converts every v2 user into a new collection. AddCollection converts only users
' flagged Appended, Modified or Deleted, presets their EditFlag to Add, appends them to the
' caller's collection and returns the count. Both use ConvertItem, which remaps the v1 EditFlag,
' copies the user settings and function limits, and fixes the box limits at "-2". It also blanks
' the notification options and resets every usage counter to "0".
Imports DRADEVIO.PSA.User.Data
Imports DRADEVIO.PSA.User.Data.Info
Imports types_v2 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports types_v1 = DRADEVIO.PSA.User.Data.Info
Imports DRADEVIO.PSA.User.Data.Info.Parameter
Imports DRADEVIO.PSA.Common
Imports DRADEVIO.PSA.Common.CEnumDefine
Namespace UnityToUnity.V2toV1.UserAuth
Public Class CUser
    ''' <summary>
    ''' Produces one UserInfo for each v2 user, in input order, with no EditFlag filtering. Each
    ''' starts as a fresh UserInfo, so its final EditFlag is whatever ConvertItem's remapping makes
    ''' of the constructor's default.
    ''' </summary>
    Public Shared Function CreateCollection(objV2UserCollection As types_v2.CUserInfoCollection) As UserInfoDataCollection
        ' 変換結果
        Dim result As New UserInfoDataCollection
        Dim converted As UserInfo

        For Each objV2User As types_v2.CUserInfo In objV2UserCollection
            ' 現地点
            converted = New UserInfo()
            ' 変換結果をcollectionに追加する
            result.Add(ConvertItem(objV2User, converted))
        Next

        ' リターン
        Return result
    End Function

    ''' <summary>
    ''' Appends to the caller's collection only the entries flagged Appended, Modified or
    ''' Deleted, and returns how many were appended. Entries with any other flag are skipped.
    ''' </summary>
    Public Shared Function AddCollection(objV2UserCollection As types_v2.CUserInfoCollection, objV1UserCollection As UserInfoDataCollection) As Integer
        Dim converted As UserInfo
        ' This is the caller's collection itself, so the users added below remain in it after
        ' return, and setting this variable to Nothing does not affect it.
        Dim addTargetCollection As UserInfoDataCollection = objV1UserCollection

        Dim addCnt As Integer = 0

        ' An empty source, or one with no Appended, Modified or Deleted users, returns 0 and
        ' leaves the target unchanged.
        For Each objV2User As types_v2.CUserInfo In objV2UserCollection
            Select Case objV2User.EditFlag
                ' A v2 user flagged Deleted is also appended with Add rather than being removed.
                ' EditFlag is set to Add before ConvertItem runs, and that method only remaps
                ' NoNeedtoUpdate and NeedtoDelete, so the flag stays at Add.
                Case bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Appended _
                    , bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Modified _
                    , bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted

                    ' 現地点
                    converted = New UserInfo()
                    ' 追加データ設定
                    converted.EditFlag = EDirtyFlag.Add
                    ' 現地点に設定を追加する
                    ConvertItem(objV2User, converted)

                    ' collectionに追加する
                    addTargetCollection.Add(converted)

                    ' 処理件数を増やす
                    addCnt = addCnt + 1
            End Select
        Next

        ' 解放
        addTargetCollection = Nothing

        ' 結果
        Return addCnt

    End Function

    ''' <summary>
    ''' Fills objV1User in place and returns it. A Nothing argument is replaced by a new UserInfo,
    ''' which the ByRef parameter also hands back to the caller's variable.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(objV2User As types_v2.CUserInfo, Optional ByRef objV1User As UserInfo = Nothing) As UserInfo
        If objV1User Is Nothing Then
            objV1User = New UserInfo()
        End If
        With objV1User

            ' ICE考慮
            Select Case .EditFlag
                ' The v1 EditFlag is remapped from its current value before any data is copied.
                ' NoNeedtoUpdate becomes Add, NeedtoDelete becomes the Nothing flag, and any other
                ' value passes through unchanged.
                Case EDirtyFlag.NoNeedtoUpdate
                    ' 更新対象外の場合
                    .EditFlag = EDirtyFlag.Add
                Case EDirtyFlag.NeedtoDelete
                    .EditFlag = EDirtyFlag.[Nothing]
            End Select


            With .UserSetting
                .AuthNo = objV2User.AuthUserSetting.AuthNo
                ' CStr(True) gives "True", marking every converted user as an entry.
                .Entry = CStr(True)
                ' user_type が空の場合に初期化をしないと UI例外になる.
                ' UI側でも初期化しているがUIが操作されていない段階では取得できない
                If objV2User.AuthUserSetting.UserType.Length = 0 Then
                    ' For example, an empty UserType yields "User", while a non-empty one is
                    ' copied as it is. UserType must not be Nothing, because its Length is read
                    ' first.
                    .AuthUserType = "User"
                Else
                    .AuthUserType = objV2User.AuthUserSetting.UserType
                End If
                ' User name, password, track ID and track name are copied as given, with no check
                ' that the track ID matches any converted track.
                .UserName = objV2User.AuthUserSetting.UserName
                .Password = objV2User.AuthUserSetting.Password
                .TrackID = objV2User.AuthUserSetting.TrackID
                .TrackName = objV2User.AuthUserSetting.TrackName
                ' The five function permissions (print, scan, copy, fax send, box) map one to one
                ' from the v2 function limits.
                With .FunctionLimit
                    .EnablePrint = objV2User.AuthUserSetting.FunctionLimit.EnablePrint
                    .EnableScan = objV2User.AuthUserSetting.FunctionLimit.EnableScan
                    .EnableCopy = objV2User.AuthUserSetting.FunctionLimit.EnableCopy
                    .EnableFaxSend = objV2User.AuthUserSetting.FunctionLimit.EnableFaxSend
                    .EnableBox = objV2User.AuthUserSetting.FunctionLimit.EnableBox
                End With
                With .BoxLimit
                    ' 7.XiPからCapyは-2に統一
                    .Capability = "-2"
                    .NumberLimit = "-2"
                    .FileLimit = "-2"
                End With
                With .Notification
                    ' Only the mail address comes from v2, from its Address field. The three
                    ' notification options are always blanked to empty strings.
                    .UserMailAddress = objV2User.AuthUserSetting.Address
                    .PrintDone = ""
                    .Pause = ""
                    .Send = ""
                End With
                ' As in the track conversion, the user-level LimitOn is taken from v2 TotalPrint,
                ' and the TotalPrint block receives only its Limit.
                .LimitOn = objV2User.AuthUserSetting.TotalPrint.LimitOn
                With .TotalPrint
                    .Limit = objV2User.AuthUserSetting.TotalPrint.Limit
                End With
                With .BwPrint
                    .LimitOn = objV2User.AuthUserSetting.BwPrint.LimitOn
                    .Print = objV2User.AuthUserSetting.BwPrint.Print
                    .Limit = objV2User.AuthUserSetting.BwPrint.Limit
                End With
                With .ColorPrint
                    .LimitOn = objV2User.AuthUserSetting.ColorPrint.LimitOn
                    .Print = objV2User.AuthUserSetting.ColorPrint.Print
                    .Limit = objV2User.AuthUserSetting.ColorPrint.Limit
                End With
            End With
            With .AuthCounter
                ' The counter's AuthNo and user type come from the v2 AuthCounter, not
                ' AuthUserSetting, and this user type gets no "User" default when it is empty.
                .AuthNo = objV2User.AuthCounter.AuthNo
                .AuthUserType = objV2User.AuthCounter.UserType
                .Entry = CStr(True)
                With .TotalCounterInfo
                    ' Every counter from here on is reset to "0" instead of copied, including each
                    ' large-size sub-counter, so a converted user starts with zero recorded usage.
                    .BwCounter = "0"
                    .FullColorCounter = "0"
                    .MonoColorCounter = "0"
                    .BiColorCounter = "0"
                    .DuplexCounter = "0"
                    .TotalCounter = "0"
                    With .LargeSizeCounterInfo
                        .BwCounter = "0"
                        .FullColorCounter = "0"
                        .MonoColorCounter = "0"
                        .DuplexCounter = "0"
                        .BiColorCounter = "0"
                        .TotalCounter = "0"
                    End With
                End With
                With .CopyCounterInfo
                    .BwCounter = "0"
                    .FullColorCounter = "0"
                    .MonoColorCounter = "0"
                    .BiColorCounter = "0"
                    .DuplexCounter = "0"
                    .TotalCounter = "0"
                    With .LargeSizeCounterInfo
                        .BwCounter = "0"
                        .FullColorCounter = "0"
                        .MonoColorCounter = "0"
                        .DuplexCounter = "0"
                        .BiColorCounter = "0"
                        .TotalCounter = "0"
                    End With
                End With
                With .PrintCounterInfo
                    .BwCounter = "0"
                    .FullColorCounter = "0"
                    .MonoColorCounter = "0"
                    .BiColorCounter = "0"
                    .DuplexCounter = "0"
                    .TotalCounter = "0"
                    With .LargeSizeCounterInfo
                        .BwCounter = "0"
                        .FullColorCounter = "0"
                        .MonoColorCounter = "0"
                        .DuplexCounter = "0"
                        .BiColorCounter = "0"
                        .TotalCounter = "0"
                    End With
                End With
                With .ScanCounterInfo
                    .ScanCounter = "0"
                    .LargeSizeScanCounter = "0"
                    .PrintCounter = "0"
                    .LargeSizePrintCounter = "0"
                End With
                With .FaxCounterInfo
                    .FaxSendCounter = "0"
                End With
                With .OtherCounterInfo
                    .DocumentCounter = "0"
                    .PaperCounter = "0"
                End With
            End With
            ' 追加 -- CopyCounter.vb は変換していないがとりあえずここで初期化
            .ClearCounterFlag = False
        End With

        ' The returned object is the same instance now held in objV1User.
        Return objV1User
    End Function

End Class
End Namespace
