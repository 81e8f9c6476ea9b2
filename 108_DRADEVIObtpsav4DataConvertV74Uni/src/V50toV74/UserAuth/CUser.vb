' Converts V50 user-authentication records, including users, their auth settings and usage
' counters, into new or existing V74 objects. CreateCollection builds a fresh V74 list with one
' converted entry per source entry. MoveCollection writes converted source entries into existing
' destination slots whose edit flag is Appended or Deleted. Both paths go through ConvertItem,
' which hands the auth settings to ConvertAuthUserSetting and each counter to ConvertTypeCounter
' or ConvertSizeCounter. IsMonochrome only changes how three colour-mode permissions are copied.
' All functions are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V50toV74.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV74.UserAuth
    ''' <summary>
    ''' Has only Shared functions and no fields, so callers need no instance and separate calls
    ''' cannot affect each other.
    ''' </summary>
    Public Class CUser

#Region " データ変換処理(一括作成) "
        ''' <summary>
        ''' Returns a new list in source order, with one entry per source entry. A Nothing entry in
        ''' sourceList becomes Nothing in the result, because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection( _
                 ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection _
               , ByVal oAppOption As CAppOption _
               , ByVal IsMonochrome As Boolean _
               ) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

            For Each _source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a fresh V74 user for each
                ' entry.
                destList.Add(ConvertItem(_source, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Reuses destination slots rather than appending. First it collects, from intStartIndex
        ''' onward, the indexes of items flagged Appended or Deleted. Then it overwrites those items
        ''' in place with converted source entries flagged Registered or Modified. It returns how
        ''' many slots were overwritten. destList is ByRef, but the code only changes the items it
        ''' already holds.
        ''' </summary>
        Public Shared Function MoveCollection( _
                  ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection _
                , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection _
                , ByVal intStartIndex As Integer _
                , ByVal oAppOption As CAppOption _
                , ByVal IsMonochrome As Boolean _
                ) As Integer

            ' Grows by one element for each matching slot and stays Nothing when no slot matches.
            ' The later loop reads it only when intEdittedCount is above zero.
            Dim intEdittedIndex As Integer() = Nothing
            Dim intEdittedCount As Integer = 0
            ' Counts the slots overwritten so far. It indexes intEdittedIndex and is also the
            ' return value.
            Dim intProcessCount As Integer = 0

            ' 既存データEditFlag更新
            With destList

                ' When intStartIndex is beyond the last index, no slot is collected,
                ' intEdittedCount stays 0, and the call returns 0 without changing destList.
                If intStartIndex > (.Count - 1) Then

                Else

                    Dim i As Integer
                    For i = intStartIndex To .Count - 1

                        Select Case .Item(i).EditFlag

                            ' These flags are compared on the V74 destination items, while the
                            ' source flags below are compared with the V50 enum.
                            Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                                '新規のインデックスを退避（【参考】No.4）

                                ReDim Preserve intEdittedIndex(intEdittedCount)

                                intEdittedIndex(intEdittedCount) = i

                                intEdittedCount += 1

                            Case Else
                                '対象外

                        End Select
                    Next i
                End If

                ' 更新元データ追加
                If intEdittedCount > 0 Then

                    ' The n-th source entry flagged Lock, Refer or Modify overwrites the n-th
                    ' collected slot, so the order of both lists decides the pairing. Source
                    ' entries with any other flag are skipped and take no slot. Qualifying items
                    ' beyond the last slot are not converted.
                    For Each _source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo In sourceList
                        ' The flag is read as the V50 enum, so the cases below are V50 values, not
                        ' the V74 ones used for slot selection.
                        Dim result As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag = _source.EditFlag

                        Select Case result
                            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered _
                               , DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered _
                               , DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                '上書き
                                If intProcessCount >= intEdittedCount Then Exit For
                                ' The return value is ignored because ConvertItem changes the
                                ' existing slot object itself. This also resets that slot's
                                ' EditFlag from the source flag.
                                ConvertItem(_source, .Item(intEdittedIndex(intProcessCount)), oAppOption, IsMonochrome)
                                intProcessCount += 1
                            Case Else
                        End Select
                    Next
                End If

            End With

            ' Example: three matching slots and five qualifying source entries give 3. Two slots
            ' and one qualifying entry give 1, and the second slot keeps its old contents and
            ' flag.
            Return intProcessCount
        End Function
#End Region

#Region " データ変換処理(個別作成) "
        ''' <summary>
        ''' Fills dest from source, or creates dest when it is Nothing, and returns it. A Nothing
        ''' source returns Nothing before dest is touched. source.AuthUserSetting must not be
        ''' Nothing, because it is read without a check. On a reused dest, UserAuthData is written
        ''' only for card authentication. AuthCounter is replaced only when the source has one. In
        ''' every other case the previous values stay.
        ''' </summary>
        Public Shared Function ConvertItem( _
                  ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo _
                , ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo _
                , ByVal oAppOption As CAppOption _
                , ByVal IsMonochrome As Boolean _
                ) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
            End If

            With dest
                ' The auth settings object is always new here because a literal Nothing is passed.
                ' Every later write to dest.AuthUserSetting therefore lands on this new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                '/////////////////////////////////////////////////////////////////////
                'UserAuthData
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData

                        ' Only the exact text "CardAuth" copies these fields. Any other method
                        ' leaves dest's existing UserAuthData unchanged.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This must follow the AuthUserSetting assignment above; placed
                            ' earlier, the card data would go to an object that is then replaced.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If

                    End With
                End If

                '/////////////////////////////////////////////////////////////////////
                'AuthCounter
                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object replaces any old one, so a reused slot keeps no
                    ' counters from before. Each source list is read through Count and must not be
                    ' Nothing.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter

                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim index As Integer = 0

                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' Each counter is copied into a new V74 object in source index order.
                            ' An empty source list gives an empty V74 list.
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With


                End If

                '閲覧可能レベル
                With .AuthUserSetting.ReferLicence.ReferLevelSetting

                    ' These values are copied onto the new AuthUserSetting, in addition to what
                    ' ConvertAuthUserSetting wrote.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

                End With

                'Begin CHG 20080306 外部DB 主従設定時にエラー
                '閲覧可能グループ
                With .AuthUserSetting.ReferLicence.ReferGroupSetting

                    Dim AuthReferLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup

                    'Begin CHG 20080407 外部DB　初期ユーザーが登録されない対応
                    ' -> ログインユーザーに10件しか設定情報が付加されていないため、全20件登録する。
                    For i As Integer = CInt(CEnumDefine.EReferGroupIndex.Group1) To CInt(CEnumDefine.EReferGroupIndex.Group20)

                        ' One group is added for each integer from Group1 to Group20. Only its
                        ' number is set, as the integer's text. None of the source's group
                        ' settings are copied.
                        AuthReferLicenceGroup = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        AuthReferLicenceGroup.ReferGroupNo = i.ToString

                        .ReferGroupList.Add(AuthReferLicenceGroup)
                    Next
                    'End CHG 20080407 外部DB　初期ユーザーが登録されない対応

                End With
                ' End  CHG 20080306 外部DB 主従設定時にエラー


            End With

            ' Set after all other fields, mapping the V50 flag to its V74 counterpart through
            ' CCommon.GetEditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear

            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so a new object created for a Nothing dest is also written back to the
        ''' caller's variable. source and each of its sub-objects read below must not be Nothing.
        ''' Most fields are copied as they are; SynchronizedTrack and three colour permissions are
        ''' derived.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting( _
                 ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting _
               , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting _
               , ByVal oAppOption As CAppOption _
               , ByVal IsMonochrome As Boolean _
               ) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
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
                .IconID = source.IconID
                .AccountStop = source.AccountStop

                ' + Begin - CHG 2009/03/17 // SPEC-CHG ver.3.4.2 No.9 ログインユーザー会計同期登録
                If Not String.IsNullOrEmpty(.TrackName) Then
                    ' Derived from the TrackName just copied, so it must come after that copy. For
                    ' example, "Sales" gives "On", and an empty or Nothing name gives "Off".
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If
                ' + End -----------------------------------------------------------------

                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend

                    .IsEnableBox = source.FunctionLimit.IsEnableBox                                 'Add 20100412 Private Mail No.06
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb                     ' CHG V3.3.PG2 2009/08/12 利用機能制限　usb設定反映対応

                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice  'Add V3.1.4096 20110407
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint ' Add V4.0.1 20121109 LST.PRINT.001
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead ' add V4.1 20150304 M-5065
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser ' add V4.1 20150421 LST.BROWSER V4.1
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload 'CHG 2015.05 V4.1
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload 'CHG 2015.05 V4.1

                    ' For colour output, all three permissions are copied as they are. For
                    ' monochrome, "BlackOnly" becomes "All". For example, EnableCopy2 "BlackOnly"
                    ' stays "BlackOnly" when IsMonochrome is False and becomes "All" when it is
                    ' True. Values other than "BlackOnly" pass through in both cases.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else

                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If

                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If

                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If

                    ' Scan and fax-send permissions are copied as they are, whatever the
                    ' IsMonochrome value.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                '印刷枚数上限
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'モノクロ印刷枚数上限
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラー印刷枚数上限
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信枚数上限
                .ColorSend.IsSend = source.ColorSend.IsSend


                'MFP独自情報    
                'BOX個数上限
                With .BoxNumberLimit
                    ' IsLimitOn, Limit, LimitOn and LimitValue are copied separately, so the code
                    ' keeps no consistency between them.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            ' The same object is also left in the caller's ByRef variable.
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count. It creates dest when it is Nothing, and because dest
        ''' is ByRef that new object is also written back to the caller. source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
                  ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter _
                , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter _
                ) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count. It creates dest when it is Nothing and writes it back
        ''' through the ByRef parameter. source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
                 ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter _
               , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter _
               ) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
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
