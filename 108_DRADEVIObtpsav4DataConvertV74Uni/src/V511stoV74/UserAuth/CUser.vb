' Converts V511s user-authentication records into V74 CUserInfo objects. CreateCollection builds a
' new V74 list by converting each source user into a fresh object. MoveCollection instead writes
' converted users into existing destination entries flagged Modified or Appended, from a start
' index onward. Both go through ConvertItem, which rebuilds AuthUserSetting with
' ConvertAuthUserSetting, copies card data and counters through ConvertTypeCounter and
' ConvertSizeCounter, and then sets refer-licence values and the edit flag. ConvertAuthUserSetting
' also derives the V74 string function limits ("All", "BlackOnly", "Off") from the V511s boolean
' print, copy, scan and fax permissions.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V511stoV74.Common.CCommon

Namespace V511stoV74.UserAuth
Public Class CUser

#Region "V74 Methods"
    ''' <summary>
    ''' CollectionをCopyする
    ''' </summary>
    ''' <param name="sourceList">型変換元</param>
    ''' <param name="oAppOption">AppOption情報</param>
    ''' <returns>生成された情報</returns>
    ''' <remarks>新たなCUserInfoCollectionを生成する</remarks>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV511s.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollection
        Dim destination As New CUserInfoCollection()
        Dim src As DataObjectV511s.Device.UserAuth.CUserInfo
        For Each src In sourceList
            ' Passing Nothing as dest makes ConvertItem create a new V74 user per source, so
            ' output order matches sourceList and no destination object is reused.
            destination.Add(ConvertItem(src, Nothing, oAppOption))
        Next

        Return destination
    End Function

    ''' <summary>
    ''' Collectionの内容をMoveする（ExtraPartは移行対象）
    ''' </summary>
    ''' <param name="sourceList">型変換元</param>
    ''' <param name="destList">型変換先</param>
    ''' <param name="intStartIndex">変換先IDのStart</param>
    ''' <param name="oAppOption">AppOption情報</param>
    ''' <returns>変換したCollectionの数</returns>
    ''' <remarks>Extraはオリジナルに含める</remarks>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV511s.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        Dim indexList As Integer() = Nothing
        Dim i As Integer
        Dim cnt As Integer = 0
        Dim j As Integer = 0

        With destList
            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= .Count - 1 Then
                ' Collects, in ascending order, the indexes of destination entries from
                ' intStartIndex onward whose V74 flag is Modified or Appended; these are the only
                ' slots that receive data. For example, Count 5, intStartIndex 2 and entries 2 and
                ' 4 Appended give indexList {2, 4} and cnt 2.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' The array grows by one per match, so only indexList(0) to
                            ' indexList(cnt - 1) are filled.
                            ReDim Preserve indexList(cnt)
                            indexList(cnt) = i
                            cnt += 1
                    End Select
                Next

                If cnt > 0 Then
                    'destListへの変換
                    For Each objSource As DataObjectV511s.Device.UserAuth.CUserInfo In sourceList
                        Select Case objSource.EditFlag
                            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Once every slot is used the remaining sources are dropped; with
                                ' the slots {2, 4} above and three qualifying sources, the third
                                ' is not converted.
                                If j >= cnt Then Exit For
                                ' The existing destination item is overwritten in place, so
                                ' destList itself is never reassigned despite being ByRef.
                                ConvertItem(objSource, .Item(indexList(j)), oAppOption)
                                j += 1
                        End Select
                    Next
                End If
            End If
        End With

        ' j counts the sources actually written, which is at most cnt; it is 0 when no slot
        ' matched or no source qualified.
        Return j
    End Function


    ''' <summary>
    ''' 内容をコピーする
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <param name="oAppOption">AppOption情報</param>
    ''' <returns>コピー後のオブジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV74.Device.UserAuth.CUserInfo
        Dim i As Integer, k As Integer
        Dim usergroup As CUserReferLicenceGroup
        Dim dest2 As CUserInfo
        Dim pDest As CAuthUserSetting = Nothing
        Dim pAuthData As CUserAuthData
        Dim count As CAuthCounter

        ' A missing source yields Nothing; a missing dest is replaced by a new V74 user, so the
        ' same method serves both creating and overwriting.
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DataObjectV74.Device.UserAuth.CUserInfo

        ' dest2 is just another reference to dest, so every write through it lands on the object
        ' that is returned.
        dest2 = dest

        'AuthUserSetting
        dest2.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, pDest, oAppOption)

        ' ConvertAuthUserSetting has just replaced dest's AuthUserSetting with a freshly built
        ' object, because pDest is always Nothing here; the CardAuthData copy below must come
        ' after that call or it would land on the discarded setting.
        If Not source.UserAuthData Is Nothing Then
            pAuthData = dest2.UserAuthData
            ' Only card-based authentication is copied; for any other method the destination
            ' UserAuthData keeps whatever values it already had.
            If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                pAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                pAuthData.AuthNo = source.UserAuthData.AuthNo
                pAuthData.AuthDataSize = source.UserAuthData.AuthDataSize
                pAuthData.AuthData = source.UserAuthData.AuthData
                pAuthData.CardType = source.UserAuthData.CardType

                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
            End If
            pAuthData = Nothing
        End If

        ' When the source has no counter, the destination's existing AuthCounter is left
        ' untouched; otherwise it is replaced wholesale.
        If Not source.AuthCounter Is Nothing Then
            dest2.AuthCounter = New DataObjectV74.Device.UserAuth.Parameter.CAuthCounter()
            count = dest2.AuthCounter

            'AuthCounter
            count.AuthNo = source.AuthCounter.AuthNo
            count.UserType = source.AuthCounter.UserType

            'Convert AuthCounterDetail
            i = 0

            ' Each counter list is rebuilt from new objects in source order, so the V74 counters
            ' share no instances with the source and an empty source list gives an empty list.
            count.TotalCounterList = New CTypeCounterCollection()
            For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                count.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
            Next

            count.CopyCounterList = New CTypeCounterCollection()
            For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                count.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
            Next

            count.PrintCounterList = New CTypeCounterCollection()
            For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                count.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
            Next

            count.ScanFaxCounterList = New CTypeCounterCollection()
            For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                count.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
            Next

            count.TotalSizeCounterList = New CSizeCounterCollection()
            For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                count.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
            Next

            count = Nothing
        End If

        'ReferLevelSetting
        With dest2.AuthUserSetting.ReferLicence.ReferLevelSetting
            ' These values are written onto the new AuthUserSetting created above, so they must
            ' follow that replacement.
            .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
            .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
        End With

        'ReferGroupList
        With dest2.AuthUserSetting.ReferLicence.ReferGroupSetting
            ' Appends twenty groups numbered "1" to "20" whatever the source holds; no source
            ' group numbers are carried over.
            For k = 1 To 20
                usergroup = New CUserReferLicenceGroup()
                usergroup.ReferGroupNo = k.ToString()
                .ReferGroupList.Add(usergroup)
            Next
        End With


        'CAuthUserInfo
        dest2.EditFlag = GetEditFlag(source.EditFlag)
        dest2.IsExecuteCounterClear = source.IsExecuteCounterClear

        dest2 = Nothing
        Return dest
    End Function

    ''' <summary>
    '''　AuthUserSetting情報コピー
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <param name="oAppOption">AppOption情報</param>
    ''' <returns>コピー後のオブジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CAuthUserSetting
        Dim pDest As CAuthUserSetting
        Dim pLimit As CFunctionLimit
        Dim pTotalCopy As CTotalPrint
        Dim pBwPrint As CBwPrint
        Dim pColorPrint As CColorPrint
        Dim pColorSend As CUserColorSend
        Dim pBox As CUserBoxLimit

        ' dest is ByRef, so a setting created here is also handed back through the caller's
        ' variable; ConvertItem passes Nothing and so always gets a new object.
        If dest Is Nothing Then dest = New DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting

        pDest = dest
        pDest.AuthNo = source.AuthNo
        pDest.UserType = source.UserType
        pDest.Address = source.Address
        pDest.UserName = source.UserName
        pDest.OverWritePassword = source.OverWritePassword
        pDest.Password = source.Password
        pDest.TargetTrackType = source.TargetTrackType
        pDest.TrackID = source.TrackID
        pDest.TrackName = source.TrackName
        pDest.IconID = source.IconID
        ' SynchronizedTrack is derived rather than copied: any non-empty TrackName gives "On",
        ' while Nothing or an empty name gives "Off".
        If Not String.IsNullOrEmpty(pDest.TrackName) Then
            pDest.SynchronizedTrack = "On"
        Else
            pDest.SynchronizedTrack = "Off"
        End If

        pLimit = pDest.FunctionLimit
        pLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint
        pLimit.IsEnableScan = source.FunctionLimit.IsEnableScan
        pLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
        pLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy
        pLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
        pLimit.IsEnableBox = source.FunctionLimit.IsEnableBox
        pLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
        pLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
        pLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
        pLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
        pLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
        pLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

        ' Print, print-send and copy share one rule: when the function is enabled, colour print
        ' permission gives "All", otherwise black-and-white permission gives "BlackOnly", and with
        ' neither it stays "Off". For example, copy enabled with ColorPrint.IsPrint False and
        ' BwPrint.IsPrint True gives EnableCopy2 "BlackOnly".
        If source.FunctionLimit.IsEnablePrint Then
            pLimit.EnablePrint2 = "Off"
            If source.ColorPrint.IsPrint Then
                pLimit.EnablePrint2 = "All"
            ElseIf source.BwPrint.IsPrint Then
                pLimit.EnablePrint2 = "BlackOnly"
            End If
        Else
            pLimit.EnablePrint2 = "Off"
        End If

        If source.FunctionLimit.IsEnablePrintSend Then
            pLimit.EnablePrintSend2 = "Off"
            If source.ColorPrint.IsPrint Then
                pLimit.EnablePrintSend2 = "All"
            ElseIf source.BwPrint.IsPrint Then
                pLimit.EnablePrintSend2 = "BlackOnly"
            End If
        Else
            pLimit.EnablePrintSend2 = "Off"
        End If

        ' Scan and fax send use ColorSend instead: once enabled they are never "Off", only "All"
        ' when colour sending is allowed or "BlackOnly" otherwise.
        If source.FunctionLimit.IsEnableScan Then
            If source.ColorSend.IsSend Then
                pLimit.EnableScan2 = "All"
            Else
                pLimit.EnableScan2 = "BlackOnly"
            End If
        Else
            pLimit.EnableScan2 = "Off"
        End If

        If source.FunctionLimit.IsEnableCopy Then
            pLimit.EnableCopy2 = "Off"
            If source.ColorPrint.IsPrint Then
                pLimit.EnableCopy2 = "All"
            ElseIf source.BwPrint.IsPrint Then
                pLimit.EnableCopy2 = "BlackOnly"
            End If
        Else
            pLimit.EnableCopy2 = "Off"
        End If

        If source.FunctionLimit.IsEnableFaxSend Then
            If source.ColorSend.IsSend Then
                pLimit.EnableFaxSend2 = "All"
            Else
                pLimit.EnableFaxSend2 = "BlackOnly"
            End If
        Else
            pLimit.EnableFaxSend2 = "Off"
        End If

        pLimit = Nothing

        ' The limit objects below are filled in place on the existing members of pDest rather than
        ' replaced; the derived strings above read the source, so their order relative to these
        ' copies does not matter.
        pTotalCopy = pDest.TotalPrint
        pTotalCopy.Limit = source.TotalPrint.Limit
        pTotalCopy.IsLimitOn = source.TotalPrint.IsLimitOn
        pTotalCopy = Nothing

        pBwPrint = pDest.BwPrint
        pBwPrint.IsLimitOn = source.BwPrint.IsLimitOn
        pBwPrint.IsPrint = source.BwPrint.IsPrint
        pBwPrint.Limit = source.BwPrint.Limit
        pBwPrint = Nothing

        pColorPrint = pDest.ColorPrint
        pColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn
        pColorPrint.IsPrint = source.ColorPrint.IsPrint
        pColorPrint.Limit = source.ColorPrint.Limit
        pColorPrint = Nothing

        pColorSend = pDest.ColorSend
        pColorSend.IsSend = source.ColorSend.IsSend
        pColorSend = Nothing

        pBox = pDest.BoxNumberLimit
        pBox.IsLimitOn = source.BoxNumberLimit.IsLimitOn
        pBox.Limit = source.BoxNumberLimit.Limit
        pBox.LimitOn = source.BoxNumberLimit.LimitOn
        pBox.LimitValue = source.BoxNumberLimit.LimitValue
        pBox = Nothing

        pDest = Nothing

        Return dest
    End Function

    ''' <summary>
    ''' TypeCounterの情報をコピーする
    ''' </summary>
    ''' <param name="source">変換元のオブジェクト</param>
    ''' <param name="dest">変換先のオプジェクト</param>
    ''' <returns>変換先のオプジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter,
                                            ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
                                           ) As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter

        ' ConvertItem passes Nothing, so every call from there builds a new V74 counter; a
        ' supplied dest would be overwritten in place.
        If dest Is Nothing Then dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' SizeCounterの情報をコピーする
    ''' </summary>
    ''' <param name="source">変換元のオブジェクト</param>
    ''' <param name="dest">変換先のオプジェクト</param>
    ''' <returns>変換先のオプジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter,
                                                ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
                                               ) As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter

        ' As with ConvertTypeCounter, Nothing yields a new object, and only SizeCode and Count are
        ' carried across.
        If dest Is Nothing Then dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

#End Region

End Class
End Namespace
