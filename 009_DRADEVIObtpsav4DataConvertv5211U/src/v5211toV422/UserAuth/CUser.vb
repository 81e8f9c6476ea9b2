' Converts user records in the user-auth data from the DataObjectV5211 model into the
' DataObjectV422 model, forwarding a CAppOption down to ConvertAuthUserSetting. CreateCollection
' builds a new destination list through ConvertItem. MoveCollection writes qualifying source users
' into destination users that already exist, picked by edit flag from a start index. ConvertItem
' rebuilds the auth user setting and copies card auth data. When the source has an auth counter,
' ConvertItem also rebuilds its counter lists and resets the refer licence data to defaults plus
' 20 numbered groups. Every method is shared and holds no state between calls.
Imports Microsoft.VisualBasic
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CEnumDefine
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace v5211toV422.UserAuth
''' <summary>
''' Contains only shared conversion functions; callers never need an instance.
''' </summary>
Public Class CUser
#Region " 参照先：CUserInfoCollection "

    '-----------------------------------------------------------------
    ' Method       : CreateCollection
    ' Class        : 
    ' Overload     : Single
    ' Argument     : ByVal sourceList As CUserInfoCollection : 移動元オブジェクトリスト
    '              : ByVal oAppOption As CAppOption : オプション情報
    ' Return       : CUserInfoCollection : リスト
    ' Content      : リスト作成
    ' Note         : 
    '-----------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As CAppOption) As DataObjectV422.Device.UserAuth.CUserInfoCollection
        ' Each call creates a new list, so existing destination data is untouched and source order
        ' is kept one to one.
        Dim destList As New DataObjectV422.Device.UserAuth.CUserInfoCollection()
        For Each SourceItem As DataObjectV5211.Device.UserAuth.CUserInfo In sourceList
            ' Nothing as dest makes ConvertItem allocate a new CUserInfo. A Nothing source entry
            ' gives Nothing back from ConvertItem, and that Nothing goes to Add unchanged.
            destList.Add(ConvertItem(SourceItem, Nothing, oAppOption))
        Next
        Return destList
    End Function

    '-----------------------------------------------------------------
    ' Method       : MoveCollection
    ' Class        : 
    ' Overload     : Single
    ' Argument     : ByVal sourceList As CUserInfoCollection  : 移動元オブジェクトリスト
    '              : ByRef destList As CUserInfoCollection    : 移動先オブジェクトリスト
    '              : ByVal intStartIndex As Integer            : コピー先オブジェクト開始Index
    '              : ByVal oAppOption As CAppOption : オプション情報
    ' Return       : Integer : コピーを行った数
    ' Content      : Listの値コピー
    ' Note         : 1.Listの容量を超えてコピーすることはない
    '              : 2.コピー先の[開始index, Listの終わり]の領域で編集フラグがNoneの
    '                  オブジェクトに対してコピーを行う
    ' Histroy      : 2012.09.25 [MUIS複合権限情報クローズデバイス稼動]
    '-----------------------------------------------------------------
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DataObjectV422.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As CAppOption) As Integer

        Dim i As Integer

        'コピーを行うオブジェクトのIndex格納用配列
        Dim copyTargetArrayIndex() As Integer = Nothing
        'コピーを行うオブジェクト数
        Dim intTargetCount As Integer = 0

        '現在のコピー先オブジェクトのIndex格納用変数
        Dim currentTargetIndex As Integer = 0
        'Listをループ中のコピー元オブジェクト格納用変数
        Dim currentSourceObject As DataObjectV5211.Device.UserAuth.CUserInfo

        'コピー先オブジェクトをループし、コピーを行う領域を予め求める
        With destList
            ' Slots are only searched when intStartIndex is at most Count - 1. A start beyond
            ' Count - 1 returns 0.
            If intStartIndex <= .Count - 1 Then
                ' Collects, in ascending order, the indices of destination users flagged Appended
                ' or Modified; users with any other flag are never overwritten.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                                  DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Grows the index array by one element per slot found, so its final
                            ' length equals intTargetCount.
                            ReDim Preserve copyTargetArrayIndex(intTargetCount)
                            copyTargetArrayIndex(intTargetCount) = i
                            intTargetCount += 1
                        Case Else
                    End Select
                Next

                ' Without any slot the source list is not enumerated and 0 is returned.
                If intTargetCount > 0 Then
                    'コピー領域が存在する場合
                    For Each currentSourceObject In sourceList
                        ' Only Registered, Appended or Modified source users are copied; other
                        ' flags are skipped and use up no slot.
                        Select Case currentSourceObject.EditFlag
                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops when every slot is filled. Example: two slots and four
                                ' qualifying source users copy the first two and return 2.
                                If currentTargetIndex >= intTargetCount Then
                                    Exit For
                                End If
                                ' ConvertItem overwrites the existing destination user in place;
                                ' the returned reference is the same object, so it is ignored.
                                ConvertItem(currentSourceObject, .Item(copyTargetArrayIndex(currentTargetIndex)), oAppOption)
                                currentTargetIndex += 1
                            Case Else
                        End Select
                    Next
                End If
            End If
        End With

        ' Number of destination users overwritten, bounded by both the slot count and the number
        ' of qualifying source users.
        Return currentTargetIndex

    End Function

#End Region

#Region " 参照先：CUserInfo "

    '-----------------------------------------------------------------
    ' Method       : ConvertItem
    ' Class        : 
    ' Overload     : 
    ' Argument     : ByVal source As CUserInfo  : 移動元オブジェクト
    '              : ByVal dest As CUserInfo    : 移動先オブジェクト
    ' Return       : CUserInfo : 結果
    ' Content      : 移動
    ' Note         : 
    '-----------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.UserAuth.CUserInfo, _
                                       ByVal dest As DataObjectV422.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As CAppOption) As DataObjectV422.Device.UserAuth.CUserInfo
        Dim max As Integer
        Dim i As Integer

        ' A Nothing source returns Nothing and leaves any dest that was passed in as it was.
        If source Is Nothing Then
            Return Nothing
        End If
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.UserAuth.CUserInfo()
        End If

        With dest
            ' Passing Nothing always builds a new setting object, and the refer licence steps
            ' below act on that new object.
            .AuthUserSetting() = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            ' Fields are written into dest's own UserAuthData object, which is never replaced
            ' here.
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    '現在のオブジェクトが、カードかどうか。
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        ' Only card auth data is copied. For any other method, including Nothing,
                        ' dest.UserAuthData keeps whatever it held before.
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                    Else
                    End If
                End With
            End If
            If Not source.AuthCounter Is Nothing Then
                ' If the source has no auth counter, dest keeps its current AuthCounter; otherwise
                ' that counter is replaced by a new object.
                .AuthCounter = New DataObjectV422.Device.UserAuth.Parameter.CAuthCounter()
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    i = 0
                    ' Every counter list is a new collection filled in source order, so nothing
                    ' from an earlier conversion into the same dest remains.
                    .TotalCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        ' The = Nothing initializer resets target4 on each pass; without it a VB
                        ' loop-body Dim keeps the last value and the ByRef call would reuse and
                        ' re-add one object.
                        Dim target4 As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter = Nothing
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), target4))
                    Next
                    .CopyCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        Dim target4 As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter = Nothing
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), target4))
                    Next
                    .PrintCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        Dim target4 As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter = Nothing
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), target4))
                    Next
                    .ScanFaxCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        Dim target4 As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter = Nothing
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), target4))
                    Next
                    .TotalSizeCounterList = New DataObjectV422.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        ' Reset for the same reason, so each size counter is a separate object.
                        Dim target5 As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter = Nothing
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), target5))
                    Next
                End With
                ' ※ 「限定解除機能番号」を20件作成し、「番号」にその順序を設定する。
                ' ※ 制限をかける機器が存在しないので、「Listed」は未設定としておく。
                .AuthUserSetting.ReferLicence.ReferLevelSetting.SetDefault()
                ' The refer licence reset and group creation run only when the source has an auth
                ' counter; a user without one gets neither.
                Dim objReferGroup As DataObjectV422.Device.UserAuth.Parameter.CUserReferLicenceGroup
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds 20 groups in ascending order, numbered with the strings "1" to "20";
                    ' max serves only as the loop counter.
                    For max = 1 To 20
                        objReferGroup = New DataObjectV422.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        objReferGroup.ReferGroupNo = max.ToString()
                        .ReferGroupList.Add(objReferGroup)
                    Next
                End With
            End If
            ' The V5211 edit flag is translated into the V422 enum by the shared CCommon helper.
            .EditFlag = DataConvertv5211.UnityToUnity.v5211toV422.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

#End Region

#Region " 参照先：CAuthUserSetting "

    '-----------------------------------------------------------------
    ' Method       : ConvertAuthUserSetting
    ' Class        : 
    ' Overload     : 
    ' Argument     : ByVal source As CAuthUserSetting  : 移動元オブジェクト
    '              : ByVal dest As CAuthUserSetting    : 移動先オブジェクト
    '              : ByVal oAppOption As CAppOption : オプション情報
    ' Return       : CAuthUserSetting : 結果
    ' Content      : 移動
    ' Note         : 
    '-----------------------------------------------------------------
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As CAppOption) As DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting
        ' A new setting is created when dest is Nothing, and because dest is ByRef it also reaches
        ' the caller's variable.
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting()
        End If

        With dest
            ' Identity, address, password, track, icon and account-stop fields are copied value
            ' for value.
            .AuthNo = source.AuthNo
            .UserType = source.UserType
            .Address = source.Address
            .UserName = source.UserName
            .OverWritePassword = source.OverWritePassword
            .Password = source.Password
            .TargetTrackType = source.TargetTrackType
            .TrackID = source.TrackID
            .TrackName = source.TrackName
            .IconID = source.IconID
            .AccountStop = source.AccountStop
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            With .FunctionLimit
                ' Copies all six flags first. The blocks below override print, copy, scan and fax
                ' send from the string limits, so only IsEnablePrintSend and IsEnableScanToUsb
                ' keep these copied values.
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
            End With

            With source.FunctionLimit

                'プリント制限機能
                If .EnablePrint2 = "Off" Then
                    ' Each string limit disables its function only when it equals "Off"; any other
                    ' value, including Nothing, enables it. Example: EnablePrint2 "BlackOnly" sets
                    ' IsEnablePrint to True.
                    dest.FunctionLimit.IsEnablePrint = False
                Else
                    dest.FunctionLimit.IsEnablePrint = True
                End If

                'コピー制限機能
                If .EnableCopy2 = "Off" Then
                    dest.FunctionLimit.IsEnableCopy = False
                Else
                    dest.FunctionLimit.IsEnableCopy = True
                End If

                'スキャン制限機能
                If .EnableScan2 = "Off" Then
                    dest.FunctionLimit.IsEnableScan = False
                Else
                    dest.FunctionLimit.IsEnableScan = True
                End If

                'FAX送信・スキャン送信制限機能
                If .EnableFaxSend2 = "Off" Then
                    ' IsEnableFaxSend follows EnableFaxSend2 alone; EnableScan2 has already
                    ' decided IsEnableScan above.
                    dest.FunctionLimit.IsEnableFaxSend = False
                Else
                    dest.FunctionLimit.IsEnableFaxSend = True
                End If

                ' Colour send, colour print and black-and-white print are always set on, whatever
                ' the source held, and this replaces the ColorSend value copied earlier.
                dest.ColorSend.IsSend = True
                dest.ColorPrint.IsPrint = True
                dest.BwPrint.IsPrint = True

            End With
        End With

        Return dest
    End Function

#End Region

#Region " 参照先：CTypeCounter "

    ''' <summary>
    ''' Copies counter type and count into dest, creating dest when Nothing and returning it both
    ''' through ByRef and as the result; a Nothing source throws here.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounter()
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

#End Region

#Region " 参照先：CSizeCounter "

    ''' <summary>
    ''' Copies size code and count the same way, creating dest when Nothing; a Nothing source throws
    ''' here.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.UserAuth.Parameter.CSizeCounter()
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

#End Region

End Class
End Namespace
