' Converts user-authentication records from the V3.22 data objects into V7.1 data objects, either
' into a new collection or into existing slots of a V7.1 collection. CreateCollection and
' MoveCollection both hand each record to ConvertItem. ConvertItem fills the V7.1 user and
' delegates the authentication settings, per-type counters and per-size counters to the three
' smaller converters. Each converter takes an optional destination and creates one when it is
' Nothing, so the same code serves both building and overwriting. Only the settings converter
' reads the AppOption object, which decides whether enabled functions become colour or black-only.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption

Namespace V322toV71.UserAuth
Public Class CUser
    ''' <summary>
    ''' ユーザー認証情報リスト変換処理関数(V3.22->V7.1)
    ''' </summary>
    ''' <param name="sourceList">V3.22ユーザー認証情報リスト</param>
    ''' <param name="oAppOption">AppOptionオブジェクト</param>
    ''' <returns>V7.1ユーザー認証情報リスト</returns>
	Public Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV71.Device.UserAuth.CUserInfoCollection
        ' Each source item is converted into a newly created V7.1 user, because dest is passed as
        ' Nothing, and appended in source order. An empty source gives an empty collection, and a
        ' Nothing item reaches Add as Nothing because ConvertItem returns Nothing for it.
        Dim destList As New DataObjectV71.Device.UserAuth.CUserInfoCollection
        For Each sourceItem As DataObjectV322.Device.UserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' コレクションコピー処理関数
    ''' </summary>
    ''' <param name="sourceList">V3.22ユーザー認証情報リスト</param>
    ''' <param name="destList">V7.1ユーザー認証情報リスト</param>
    ''' <param name="intStartIndex">書き込み開始インデックス</param>
    ''' <param name="oAppOption">AppOptionオブジェクト</param>
    ''' <returns>V7.1ユーザー認証情報リスト</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection,
                                          ByRef destList As DataObjectV71.Device.UserAuth.CUserInfoCollection,
                                          ByVal intStartIndex As Integer,
                                          ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        ' The method overwrites existing entries instead of appending. It first records positions
        ' at or after intStartIndex whose flag is Appended or Deleted, then fills them from
        ' flagged source items and returns how many it wrote.
        Dim elementIndex() As Integer = Nothing                         '新規登録の項目インデックス
        Dim elementCount As Integer = 0                                 '新規登録の項目数
        Dim dstElement As Integer = 0                                   '書き込み項目(0:新規登録時は詰めて書き込む)

        '登録先-追加(関数内でのコレクション追加時に発生し得るNullReferenceException対策として、変数に代入する)
        With destList
            '開始インデックス<要素数
            If intStartIndex < .Count Then
                '新規項目の属性を調べ、インデックスを記録する
                For i As Integer = intStartIndex To .Count - 1
                    ' Only Appended and Deleted slots qualify; Modified and all other destination
                    ' entries are skipped and left as they are.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended,
                             DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' The index array grows by one per hit, so after the scan elementIndex
                            ' holds elementCount positions in ascending order.
                            ReDim Preserve elementIndex(elementCount)
                            elementIndex(elementCount) = i
                            elementCount += 1
                    End Select
                Next

                '新規データが存在する時
                If 0 < elementCount Then
                    Dim userInfo As DataObjectV322.Device.UserAuth.CUserInfo
                    'ユーザー認証情報リストに対し
                    For Each userInfo In sourceList
                        ' Source items with any flag outside these three are neither converted nor
                        ' counted against the recorded slots.
                        Select Case userInfo.EditFlag
                            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Source items flagged Add, Delete_Add or Modify are paired with
                                ' the recorded slots by position. The first such item overwrites
                                ' the slot at elementIndex(0), the next the slot at
                                ' elementIndex(1), and so on, so both sides must keep the same
                                ' order. Once every recorded slot is filled, the remaining
                                ' source items are not moved.
                                If dstElement >= elementCount Then Exit For
                                ' ConvertItem fills the existing destination object in place, so
                                ' its return value is not needed here.
                                ConvertItem(userInfo, .Item(elementIndex(dstElement)), oAppOption)
                                dstElement += 1
                        End Select
                    Next
                End If
            End If
        End With

        ' Example: intStartIndex 2 over five entries, with slots 2 and 4 flagged, gives
        ' elementIndex {2, 4}. Three flagged source items fill slots 2 and 4, the third stops the
        ' loop, and 2 is returned. Zero is returned when intStartIndex is not below Count or no
        ' slot qualifies.
        Return dstElement
    End Function

    ''' <summary>
    '''  ユーザー認証情報変換処理
    ''' </summary>
    ''' <param name="source">V3.22ユーザー認証情報</param>
    ''' <param name="dest">V7.1ユーザー認証情報</param>
    ''' <param name="oAppOption">AppOptionオブジェクト</param>
    ''' <returns>V7.1ユーザー認証情報</returns>
	Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV71.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV71.Device.UserAuth.CUserInfo
		' A Nothing source gives Nothing and leaves any supplied dest untouched. Otherwise dest is
		' created when absent and is returned, so callers that supply dest may ignore the result.
		If source Is Nothing Then Return Nothing

		If dest Is Nothing Then
			dest = New DataObjectV71.Device.UserAuth.CUserInfo
		End If

        With dest
			'認証設定情報
			If source.AuthUserSetting IsNot Nothing Then
				' Passing Nothing makes ConvertAuthUserSetting build a fresh object, so the
				' AuthUserSetting of a supplied dest is replaced rather than updated.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
			End If

			'ユーザー認証データ
			If source.UserAuthData IsNot Nothing Then
				With .UserAuthData
                    ' Biometric data is not carried over; for that method dest's UserAuthData and
                    ' card auth data keep whatever values they already had.
                    If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' This reads source.AuthUserSetting and writes dest.AuthUserSetting, which
                        ' the block above replaces only when the source setting exists.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
				End With
			End If

			'認証カウンター
			If source.AuthCounter IsNot Nothing Then
				' When present, the counter is rebuilt from scratch, and each of its lists becomes
				' a new collection.
				.AuthCounter = New DataObjectV71.Device.UserAuth.Parameter.CAuthCounter

				With .AuthCounter
					'登録キー
					.AuthNo = source.AuthCounter.AuthNo
					'ユーザータイプ
					.UserType = source.AuthCounter.UserType

					Dim i As Integer = 0

					'トータルカウンタ
                    .TotalCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                    ' Each list is walked by index, so the V7.1 list keeps the source order, and
                    ' an empty source list leaves an empty new collection.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                    Next

					'コピーカウンタ
                    .CopyCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                    Next

					'プリンタカウンタ
                    .PrintCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                    Next

					'スキャン/FAX送信カウンタ
                    .ScanFaxCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next

					'サイズ別トータルカウンタ
                    .TotalSizeCounterList = New DataObjectV71.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                End With
			End If
			'参照権限設定
			With .AuthUserSetting.ReferLicence.ReferLevelSetting
				' Unlike the blocks above, this block and the group block have no null checks.
				' They rely on both source and dest having an AuthUserSetting with ReferLicence.
				.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
				.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
			End With

			'参照グループ設定
			With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim tempgroup As DataObjectV71.Device.UserAuth.Parameter.CUserReferLicenceGroup
                ' Twenty groups numbered "1" to "20" as strings are appended to ReferGroupList.
                ' The source's group settings are not read, and the new groups follow any entries
                ' the list already holds.
                For i As Integer = 1 To 20
                    tempgroup = New DataObjectV71.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    tempgroup.ReferGroupNo = i.ToString()
                    .ReferGroupList.Add(tempgroup)
                Next
            End With

			'編集フラグ
			.EditFlag = UnityToUnity.V322toV71.Common.CCommon.GetEditFlag(source.EditFlag)
			'カウンタークリア指定
			.IsExecuteCounterClear = source.IsExecuteCounterClear
		End With
		Return dest
	End Function

	''' <summary>
    '''  	認証ユーザー設定情報コンバート関数
    ''' </summary>
	''' <param name="source">V3.22変換用パラメータオブジェクト</param>
	''' <param name="dest">V7.1変換用パラメータオブジェクト</param>
	''' <param name="oAppOption">AppOptionオブジェクト</param>
	''' <returns>V7.1変換用パラメータオブジェクト</returns>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting
		' dest is ByRef, so a caller's variable holding Nothing also receives the new object.
		' source and each of its sub-objects used below are dereferenced without checks and must
		' not be Nothing.
		If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting
		With dest
			.AuthNo = source.AuthNo
			.UserType = source.UserType
			.Address = source.Address
            .UserName = source.UserName
            .OverWritePassword = source.OverWritePassword
            .Password = source.Password

            .TargetTrackType = source.TargetTrackType
            .TrackID = source.TrackID
            ' TrackName is copied first because SynchronizedTrack below is derived from it: a
            ' non-empty name gives "On", while Nothing or "" gives "Off".
            .TrackName = source.TrackName

            'V7.1:同期設定項目は、Trackname が存在する場合 On、存在しない場合 Off
            If Not String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            '機能制限
            With .FunctionLimit
                ' The boolean flags are copied unchanged. Box, AddressManualInput and ScanToUsb
                ' have no string counterpart below.
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
				.IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
				.IsEnableCopy = source.FunctionLimit.IsEnableCopy
				.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
				.IsEnableBox = source.FunctionLimit.IsEnableBox
				.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb


                ' An enabled function maps to "All" when BulkFunctionConvertTrueIsColor is set and
                ' to "BlackOnly" otherwise, and a disabled one maps to "Off". For example, print
                ' enabled with the option off gives EnablePrint2 "BlackOnly". oAppOption is read
                ' only for enabled functions, so it is not touched when all five are disabled.
                If source.FunctionLimit.IsEnablePrint Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                If source.FunctionLimit.IsEnablePrintSend Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If

                If source.FunctionLimit.IsEnableScan Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                If source.FunctionLimit.IsEnableCopy Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                If source.FunctionLimit.IsEnableFaxSend Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If
            End With
            '印刷総量制限
            With .TotalPrint
                ' The print, send and box limits are copied field by field into dest's existing
                ' sub-objects without conversion.
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            'モノクロ印刷
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With
            'カラー印刷
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With
            'カラー送信
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            'ボックス登録数制限
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
		End With

		Return dest
	End Function

	''' <summary>
	'''  タイプカウンターコンバート関数
	''' </summary>
	''' <param name="source">V3.22タイプカウンタ</param>
	''' <param name="dest">V7.1タイプカウンタ</param>
	''' <returns>V7.1タイプカウンタ</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
		' dest is ByRef, so a caller's Nothing variable receives the new counter. ConvertItem
		' passes a literal Nothing and uses the returned value instead.
		If dest Is Nothing Then
			dest = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
		End If
		With dest
			' Only CounterType and Count are copied, so source must not be Nothing.
			.CounterType = source.CounterType
			.Count = source.Count
		End With
		Return dest
	End Function

	''' <summary>
	'''  サイズ別トータルカウンターコンバート関数
	''' </summary>
	''' <param name="source">V3.22タイプカウンタ</param>
	''' <param name="dest">V7.1タイプカウンタ</param>
	''' <returns>V7.1タイプカウンタ</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
		' Works like ConvertTypeCounter but copies SizeCode and Count. Entry order is kept by
		' ConvertItem's index loop, not here.
		If dest Is Nothing Then
			dest = New DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
		End If
		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With
		Return dest
	End Function

End Class
End Namespace
