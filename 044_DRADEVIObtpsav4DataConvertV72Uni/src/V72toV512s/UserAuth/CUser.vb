' Converts user authentication records from the V72 data objects into their V512s counterparts.
' CreateCollection builds a brand-new destination list, while MoveCollection writes converted
' entries into free slots of an existing one. Both funnel each record through ConvertItem, which
' delegates the settings block to ConvertAuthUserSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. The methods share no state, and each converter
' allocates its destination object when it is passed Nothing. The application-option argument is
' passed down the chain to the settings converter but is not read by any shown code.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V72toV512s.UserAuth

    Public Class CUser

#Region "Function"

        ''' <summary>
        ''' Produces a new list with one entry per source record, in source order. ConvertItem is
        ''' called with a Nothing destination, so every entry is a freshly created object. A Nothing
        ''' element in sourceList would cause ConvertItem to return Nothing, and that Nothing is
        ''' added to the list as is.
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObjectV512s.Device.UserAuth.CUserInfoCollection

            '=========================================================================
            '   機能   : コレクション作成
            '
            '   返り値 :       As DataObjectV512s.Device.UserAuth.CUserInfoCollection
            '   機能   : コレクション作成
            '   引数   : In     By Val sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection  : 変換元コレクション
            '
            '   備考   :
            '=========================================================================

            Dim oParam As New DataObjectV512s.Device.UserAuth.CUserInfoCollection
            Dim oUserInfo As DataObjectV72.Device.UserAuth.CUserInfo


            'ユーザー情報リストの作成
            For Each oUserInfo In sourceList
                'ユーザー情報の追加
                oParam.Add(ConvertItem(oUserInfo, Nothing, oAppOption))
            Next

            Return oParam

        End Function

        ''' <summary>
        ''' Overwrites reusable slots of destList in place and returns how many source records were
        ''' written. A slot is reusable when its EditFlag is Registered or Deleted and its index is
        ''' at or after intStartIndex. Source records are eligible only when flagged Registered or
        ''' Appended. Example: destList has 5 entries, intStartIndex is 1, and indexes 1 to 4 are
        ''' flagged Registered, some other flag, Deleted and Registered. That gives slots {1,3,4}.
        ''' With four eligible source records, the first three fill slots 1, 3 and 4, the fourth
        ''' stops the loop, and the function returns 3.
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                                        ByRef destList As DataObjectV512s.Device.UserAuth.CUserInfoCollection, _
                                                        ByVal intStartIndex As Integer, _
                                                        ByVal oAppOption As CAppOption) As Integer

            '=========================================================================
            '   機能   : コレクション作成
            '
            '   返 り 値 :       As Integer                         : コレクション数
            '   引    数 :   ByVal sourceList As CUserInfoCollection   : 変換元オブジェクト
            '          :   ByRef destList As CUserInfoCollection : 変換先オブジェクト
            '          :   ByVal intStartIndex As Integer              : 開始行インデックス
            '
            '   機能 : コレクション作成
            '   備 考 :
            '=========================================================================

            Dim oUserInfo As DataObjectV72.Device.UserAuth.CUserInfo
            Dim oParam As DataObjectV512s.Device.UserAuth.CUserInfoCollection
            Dim oEditFlag As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag

            ' Grows by one element per slot found (ReDim Preserve), so after the scan it holds the
            ' qualifying destination indexes in ascending order.
            Dim aryIndex() As Integer '追加項目位置
            Dim intIndexCount As Integer = 0

            Dim intIndex As Integer
            ' Serves as both the cursor into aryIndex and the count of records written, which is
            ' why it is the return value.
            Dim intSourceIndex As Integer = 0

            'ユーザー情報リストの作成
            oParam = destList
            ' Nothing is merged unless at least one destination entry lies at or after
            ' intStartIndex. Otherwise the function returns 0 and destList is left untouched.
            If intStartIndex <= oParam.Count - 1 Then
                ' The first pass only collects slot positions. No destination entry is changed
                ' until every candidate slot is known.
                For intIndex = intStartIndex To oParam.Count - 1
                    oEditFlag = oParam.Item(intIndex).EditFlag
                    If oEditFlag = DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered OrElse _
                       oEditFlag = DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        ReDim Preserve aryIndex(intIndexCount)
                        aryIndex(intIndexCount) = intIndex
                        intIndexCount += 1
                    End If
                Next

                If intIndexCount > 0 Then
                    ' Source records with any other EditFlag are skipped without consuming a slot,
                    ' so the Nth eligible source record lands in the Nth collected slot.
                    For Each oUserInfo In sourceList
                        Select Case oUserInfo.EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered

                                ' Stops as soon as the slots run out. Any eligible source records
                                ' that remain are not converted, and the caller can detect this by
                                ' comparing the return value with its own count.
                                If intSourceIndex >= intIndexCount Then Exit For
                                ' The existing destination object is modified in place, so the
                                ' returned reference is not needed. ConvertItem still replaces
                                ' that entry's AuthUserSetting and AuthCounter with new objects
                                ' rather than merging into them.
                                ConvertItem(oUserInfo, oParam(aryIndex(intSourceIndex)), oAppOption)
                                intSourceIndex += 1

                        End Select
                    Next
                End If
            End If
            ' Clears only the local alias. destList itself is never reassigned, so the caller
            ' keeps the same collection with its entries updated.
            oParam = Nothing

            Return intSourceIndex
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, creating it when Nothing,
        ''' and returns it. The settings block is always rebuilt from scratch. Card authentication
        ''' data, counters, refer-licence level and refer groups are then layered onto that new
        ''' settings object, so this order must be kept.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CUserInfo, _
                                                  ByVal dest As DataObjectV512s.Device.UserAuth.CUserInfo, _
                                                  ByVal oAppOption As CAppOption) As DataObjectV512s.Device.UserAuth.CUserInfo
            '=========================================================================
            '   機能   : アイテム変換
            '
            '   返り値 : オブジェクトデータ   As DataObjectV512s.Device.UserAuth.CUserInfo
            '
            '   機能 :
            '   引数 :   In     ByVal source As DataObjectV72.Device.UserAuth.CUserInfo   : 変換元オブジェクト
            '          :        ByVal dest As DataObjectV512s.Device.UserAuth.CUserInfo    : 変換先オブジェクト
            '          :        ByVal oAppOption As CAppOption                                   : オプション構造体
            '
            '   備考   :
            '=========================================================================

            If source Is Nothing Then
                Return Nothing

            Else
                If dest Is Nothing Then
                    dest = New DataObjectV512s.Device.UserAuth.CUserInfo
                End If

                With dest
                    ' Passing Nothing makes ConvertAuthUserSetting allocate a new settings object.
                    ' Any AuthUserSetting already held by dest is discarded, and all later writes
                    ' to .AuthUserSetting in this method target the new object.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                    If Not source.UserAuthData Is Nothing Then
                        ' Fills the UserAuthData object that dest already holds. Nothing here
                        ' allocates it.
                        With .UserAuthData
                            ' Only card-based authentication is carried over. For any other
                            ' DeviceAuthMethod, the destination's auth data and the settings'
                            ' CardAuthData are left as they were on the objects involved.
                            If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType

                                ' Must run after the settings were rebuilt above. Run earlier, the
                                ' card data would be lost when AuthUserSetting was replaced.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                            End If
                        End With
                    End If

                    If Not source.AuthCounter Is Nothing Then
                        ' A fresh counter object replaces any existing one. When the source has no
                        ' counter object, dest's counter is left untouched.
                        .AuthCounter = New DataObjectV512s.Device.UserAuth.Parameter.CAuthCounter
                        With .AuthCounter
                            .AuthNo = source.AuthCounter.AuthNo
                            .UserType = source.AuthCounter.UserType

                            Dim intCount As Integer = 0

                            ' Each of the five lists is rebuilt by index from its source list, so
                            ' the destination list has the same length and order. Example: a
                            ' source TotalCounterList of 3 entries yields 3 new CTypeCounter
                            ' objects. Each source list must be non-Nothing, because its Count is
                            ' read directly.
                            .TotalCounterList = New DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection
                            For intCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                                .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCount), Nothing))
                            Next

                            .CopyCounterList = New DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection
                            For intCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                                .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCount), Nothing))
                            Next

                            .PrintCounterList = New DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection
                            For intCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                                .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCount), Nothing))
                            Next

                            .ScanFaxCounterList = New DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection
                            For intCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                                .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCount), Nothing))
                            Next

                            .TotalSizeCounterList = New DataObjectV512s.Device.UserAuth.Parameter.CSizeCounterCollection
                            For intCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                                .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCount), Nothing))
                            Next
                        End With
                    End If

                    ' The refer level is not copied by ConvertAuthUserSetting, so it is set here
                    ' on the newly built settings object.
                    With .AuthUserSetting.ReferLicence.ReferLevelSetting
                        .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                        .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

                    End With

                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        Dim referLicenecGroup As DataObjectV512s.Device.UserAuth.Parameter.CUserReferLicenceGroup

                        ' Adds 20 groups numbered "1" to "20", stored as strings, with no other
                        ' fields taken from the source. They are appended to whatever
                        ' ReferGroupList the new settings object holds.
                        For intReferGroupNo As Integer = 1 To 20
                            referLicenecGroup = New DataObjectV512s.Device.UserAuth.Parameter.CUserReferLicenceGroup
                            referLicenecGroup.ReferGroupNo = intReferGroupNo.ToString
                            .ReferGroupList.Add(referLicenecGroup)
                        Next

                    End With
                    ' The V72 edit flag is mapped to the V512s enum by the shared helper rather
                    ' than cast directly, because the two enums belong to different types.
                    .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                    .IsExecuteCounterClear = source.IsExecuteCounterClear
                End With


                Return dest

            End If
        End Function

        ''' <summary>
        ''' Copies the settings block field by field into dest, creating it when Nothing. Because
        ''' dest is ByRef, a caller's Nothing variable receives the new object. source must not be
        ''' Nothing, since its members are read without a check. The order of steps matters: several
        ''' flags are first copied and then overwritten further down.
        ''' </summary>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                                ByRef dest As DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                                ByVal oAppOption As CAppOption) As DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting
            '=========================================================================
            '   機能   : アイテム変換
            '
            '   返り値 : オブジェクトデータ   As DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting
            '
            '   機能 :
            '   引数 :   In     ByVal source As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting   : 変換元オブジェクト
            '          :        ByRef dest As DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting    : 変換先オブジェクト
            '          :        ByVal oAppOption As CAppOption                                   : オプション構造体
            '
            '   備考   :
            '=========================================================================

            If dest Is Nothing Then
                dest = New DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting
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

                'プリントカウント
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信カウント
                .ColorSend.IsSend = source.ColorSend.IsSend

                '機能制御設定
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    ' The "FaxOnly" value is rewritten to "Off". Every other value, including
                    ' Nothing, is copied unchanged.
                    If source.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
                        .EnableAddressManualInput = "Off"
                    Else
                        .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    End If
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    'PrintxxxOJT2の値からPrintxxx-1の値に戻す()
                    With source.FunctionLimit
                        ' The five string-valued "2" fields decide the final boolean enable flags,
                        ' overriding the values copied a few lines earlier. Only the exact string
                        ' "Off" gives False. Any other value, including an empty string or
                        ' Nothing, gives True. For example, EnableCopy2 = "On" sets IsEnableCopy
                        ' to True even when source.FunctionLimit.IsEnableCopy was False.
                        If .EnablePrint2 = "Off" Then
                            dest.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.FunctionLimit.IsEnablePrint = True
                        End If
                        If .EnablePrintSend2 = "Off" Then
                            dest.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = True
                        End If
                        If .EnableCopy2 = "Off" Then
                            dest.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.FunctionLimit.IsEnableCopy = True
                        End If
                        If .EnableScan2 = "Off" Then
                            dest.FunctionLimit.IsEnableScan = False
                        Else
                            dest.FunctionLimit.IsEnableScan = True
                        End If
                        If .EnableFaxSend2 = "Off" Then
                            dest.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = True
                        End If
                    End With
                    ' These three permissions are forced to True regardless of the source,
                    ' overriding the IsSend and IsPrint values copied above. Moving these lines
                    ' above the earlier copies would change the result.
                    dest.ColorSend.IsSend = True
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True

                End With

                ' Both the boolean/numeric pair and the LimitOn/LimitValue pair are copied as they
                ' are. No consistency between the two pairs is enforced here.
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
        ''' Copies the counter type and count into dest, allocating it when Nothing. Because dest is
        ''' ByRef, the caller's variable also receives the new object. ConvertItem passes Nothing
        ''' and uses only the return value.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter
            '=========================================================================
            '   機能   : アイテム変換
            '
            '   返り値 : オブジェクトデータ   As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter
            '
            '   機能 :
            '   引数 :   In     ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter   : 変換元オブジェクト
            '          :        ByRef dest As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter    : 変換先オブジェクト
            '
            '   備考   :
            '=========================================================================

            If dest Is Nothing Then
                dest = New DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Works the same way as the type-counter converter, but carries a size code instead of a
        ''' counter type. A Nothing source is not checked and would fail on the first field read.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter
            '=========================================================================
            '   機能   : アイテム変換
            '
            '   返り値 : オブジェクトデータ   As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter
            '
            '   機能 :
            '   引数 :   In     ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter   : 変換元オブジェクト
            '          :        ByRef dest As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter    : 変換先オブジェクト
            '
            '   備考   :
            '=========================================================================

            If dest Is Nothing Then
                dest = New DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter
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
