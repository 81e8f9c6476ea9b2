' Converts user records from the v5211 user-auth objects into V322 objects, either as a new V322
' collection or by writing over chosen entries of an existing one. Both paths go through
' ConvertItem. ConvertItem builds the user setting with ConvertAuthUserSetting, copies card
' authentication data only for the supported card types, and rebuilds the counter lists with
' ConvertTypeCounter and ConvertSizeCounter. When a counter block exists, it also resets the
' refer-licence settings of the new user setting. The app option object is passed down through
' every call.
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV322.Common

Namespace v5211toV322.UserAuth
Public Class CUser

    ''' <summary>
    ''' Converts each source record, in order, into a new collection. A Nothing source entry gives a
    ''' Nothing entry.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                            As DataObjectV322.Device.UserAuth.CUserInfoCollection
        Dim destList As New DataObjectV322.Device.UserAuth.CUserInfoCollection()

        Dim item As DataObjectV5211.Device.UserAuth.CUserInfo
        For Each item In sourceList
            destList.Add(ConvertItem(item, Nothing, oAppOption))
        Next item

        Return destList
    End Function

    ''' <summary>
    ''' Writes over existing destination entries instead of adding. The targets are entries from
    ''' intStartIndex onward flagged Appended or Modified. Source records flagged Registered,
    ''' Modified or Appended are taken in order, and the nth fills the nth target. Returns how many
    ''' were written.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DataObjectV322.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Int32, _
                                          ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                          As Int32
        Dim i As Integer

        Dim itemMoveCount As Integer = 0
        Dim arrIndex As Integer() = Nothing
        Dim index As Integer = 0

        With destList
            ' Same bound as intStartIndex < Count. An empty destination or a start past the end
            ' returns 0.
            If intStartIndex <= .Count - 1 Then
                '新規追加、編集のみ取得する
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case CEnumDefine.EEditFlag.Appended, _
                             CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select
                    ' Keeps earlier positions while growing, so arrIndex always has itemMoveCount
                    ' entries.
                    ReDim Preserve arrIndex(itemMoveCount)
                    arrIndex(itemMoveCount) = i

                    itemMoveCount += 1
                Next i
                '移送対象が存在する場合のみ取得処理を行う
                If itemMoveCount > 0 Then
                    Dim item As DataObjectV5211.Device.UserAuth.CUserInfo
                    ' Source records with other flags are skipped without using up a target. For
                    ' example, targets {1, 3} and source flags Registered, Modified, Appended fill
                    ' positions 1 and 3, then the loop stops.
                    For Each item In sourceList
                        Select Case item.EditFlag
                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Prevents reading arrIndex past its last target.
                                If index >= itemMoveCount Then Exit For
                                ' The result is discarded because ConvertItem fills the
                                ' destination object passed in.
                                ConvertItem(item, destList.Item(arrIndex(index)), oAppOption)
                                index += 1
                            Case Else
                                Continue For
                        End Select
                    Next item
                End If
            End If
        End With

        Return index
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source; otherwise fills dest, or a new object when dest is
    ''' Nothing. AuthUserSetting is always replaced by a newly built object. The counter block and
    ''' refer-licence defaults are handled only when the source has an AuthCounter.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.UserAuth.CUserInfo, _
                                       ByVal dest As DataObjectV322.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                       As DataObjectV322.Device.UserAuth.CUserInfo
        Dim i As Integer
        Dim j As Integer
        Dim oUserLevel As DataObjectV322.Device.UserAuth.Parameter.CUserReferLicenceGroup

        If source Is Nothing Then
            Return Nothing
        End If
        If dest Is Nothing Then
            dest = New DataObjectV322.Device.UserAuth.CUserInfo()
        End If

        With dest
            ' This new setting is the one whose refer-licence settings are reset further down.
            .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If source.UserAuthData IsNot Nothing Then
                ' The With block assumes dest already holds a UserAuthData instance, since none is
                ' created here.
                With .UserAuthData
                    '----------------------------------------
                    '認証種別が CardAuth の場合のみ移送を行う
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        Dim strCardType As String = source.UserAuthData.CardType
                        ' Other authentication methods or card types copy nothing, so dest keeps
                        ' whatever UserAuthData values it already had. In MoveCollection, that
                        ' means the destination's earlier values.
                        If strCardType = "Felica" _
                            OrElse strCardType = "Mifare" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                        End If
                    End If
                End With
            End If
            If source.AuthCounter IsNot Nothing Then
                .AuthCounter = New DataObjectV322.Device.UserAuth.Parameter.CAuthCounter()
                With .AuthCounter

                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    i = 0
                    ' Each list is replaced, not merged. Source lists are read without null
                    ' checks, so all five must exist when AuthCounter does.
                    .TotalCounterList = New CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                    Next i

                    .CopyCounterList = New CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                    Next i

                    .PrintCounterList = New CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                    Next i

                    .ScanFaxCounterList = New CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next i

                    .TotalSizeCounterList = New CSizeCounterCollection()
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next i
                End With
                '参照レベル設定の初期値設定を行う
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The reset runs only inside the AuthCounter branch, so a user without
                    ' counters keeps the refer settings from ConvertAuthUserSetting's new object.
                    .SetDefault()
                End With
                '参照グループ設定の初期値設置を行う　20個分設定する
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Group numbers are stored as the strings "1" to "20" and appended to the list
                    ' of the setting created above.
                    For j = 1 To 20
                        oUserLevel = New DataObjectV322.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        oUserLevel.ReferGroupNo = j.ToString()
                        .ReferGroupList.Add(oUserLevel)
                    Next
                End With
            End If
            ' Maps the v5211 edit flag to the V322 enum rather than copying its value.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' source is used without a null check. Identity, password and track fields are copied
    ''' directly, and function permissions are first copied as Booleans and then partly overridden.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                  As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting
        If dest Is Nothing Then
            dest = New DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting()
        End If

        With dest
            .AuthNo = source.AuthNo
            .UserType = source.UserType
            .Address = source.Address
            .UserName = source.UserName
            .OverWritePassword = source.OverWritePassword
            .Password = source.Password
            .TargetTrackType = source.TargetTrackType
            .TrackID = source.TrackID
            .TrackName = source.TrackName

            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                ' Only the exact string "Off" disables a function; Nothing or any other value
                ' enables it. For example, EnablePrint2 set to "BlackOnly" gives IsEnablePrint
                ' True. IsEnablePrintSend and IsEnableScanToUsb keep their copied values.
                With source.FunctionLimit
                    'Printアクセス許可に値を設定
                    'Printは v5.2のEnablePrint2,EnableCopy2から取得する
                    If ("Off").Equals(.EnablePrint2) Then
                        dest.FunctionLimit.IsEnablePrint = False
                    Else
                        dest.FunctionLimit.IsEnablePrint = True
                    End If
                    If ("Off").Equals(.EnableCopy2) Then
                        dest.FunctionLimit.IsEnableCopy = False
                    Else
                        dest.FunctionLimit.IsEnableCopy = True
                    End If
                    'Scanアクセス許可に値を設定
                    'v5.2ではScanに統合されている
                    If ("Off").Equals(.EnableScan2) Then
                        dest.FunctionLimit.IsEnableScan = False
                    Else
                        dest.FunctionLimit.IsEnableScan = True
                    End If

                    If ("Off").Equals(.EnableFaxSend2) Then
                        dest.FunctionLimit.IsEnableFaxSend = False
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = True
                    End If

                    '-------------------------------------------------------
                    '初期値設定
                    '-------------------------------------------------------
                    'v5.2のユーザーデータは上書き送信には対応していない為、上書き送信の設定とカラー印刷の設定はONに設定する
                    dest.ColorSend.IsSend = True
                    ' These flags and ColorSend.IsSend do not depend on the source, unlike the
                    ' track conversion, which derives them from the string settings.
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                End With
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies counter type and count, creating dest when it is Nothing. source must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) _
                                              As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, for size code and count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) _
                                              As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV322.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
