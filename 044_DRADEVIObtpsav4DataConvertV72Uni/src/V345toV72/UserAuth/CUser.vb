' Converts user-authentication records from the V345 data model into the V72 model.
' CreateCollection builds a new V72 collection, while MoveCollection writes converted data over
' existing V72 entries that are marked as edited, pairing them with source entries in list order.
' Both send each user through ConvertItem, which hands the settings block to
' ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. Every
' method is Shared and keeps no state between calls. The only input besides the source data is
' oAppOption, which decides whether an enabled function becomes colour-capable or black-only.
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V345toV72.UserAuth
    Public Class CUser

#Region "List<CUserInfo>"

        ''' <summary>
        ''' Every source entry gives exactly one new V72 entry, in the same order. A Nothing entry
        ''' in sourceList is added as Nothing, because ConvertItem returns Nothing for it. An empty
        ''' sourceList gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV345.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV72.Device.UserAuth.CUserInfoCollection

            Dim destList As New v4.DataObjectV72.Device.UserAuth.CUserInfoCollection
            Dim source As v4.DataObjectV345.Device.UserAuth.CUserInfo
            For Each source In sourceList
                destList.Add(ConvertItem(source, Nothing, oAppOption))
            Next
            Return destList

        End Function

        ''' <summary>
        ''' Works in two passes. The first pass collects the positions of dest entries from
        ''' intStartIndex onward whose flag is Changed or Modified. The second pass pairs those
        ''' positions, in order, with the qualifying source entries and converts each source into
        ''' its paired dest entry in place. For example, suppose the dest flags at indices 0 to 3
        ''' are other, Changed, other, Modified, and intStartIndex is 0. The positions found are {1,
        ''' 3}, so the first two qualifying sources fill dest(1) and dest(3), and the method returns
        ''' 2. The return value is the number of entries actually written. It can be smaller than
        ''' the number of positions found when too few sources qualify.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV345.Device.UserAuth.CUserInfoCollection, ByRef destList As v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As Integer

            Dim source As v4.DataObjectV345.Device.UserAuth.CUserInfo
            ' The array of target positions starts as Nothing. It grows by one slot for each match
            ' and is read only when intCount is greater than 0.
            Dim intDestIndex() As Integer = Nothing
            Dim intCount As Integer = 0
            Dim intSourceCount As Integer = 0
            Dim ii As Integer

            With destList

                ' When intStartIndex is beyond the last index, nothing is converted and 0 is
                ' returned.
                If intStartIndex < .Count Then

                    For ii = intStartIndex To .Count - 1
                        Select Case .Item(ii).EditFlag 'DestListのそれぞれのEditFlagを参照し、conversionの対象とする項目を決定
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Changed, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve intDestIndex(intCount)
                                intDestIndex(intCount) = ii
                                intCount += 1
                        End Select
                    Next

                    ' When no dest entry is marked as edited, sourceList is never read and the
                    ' method returns 0.
                    If intCount > 0 Then
                        For Each source In sourceList
                            Select Case source.EditFlag 'SourceListの各項目が変わっていれば、お互いのproperty情報を反映させる
                                Case v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified, v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Once every collected dest position has been filled, any
                                    ' further qualifying sources are ignored.
                                    If intSourceCount >= intCount Then Exit For
                                    ' The return value is discarded because ConvertItem fills the
                                    ' passed dest entry directly. Its AuthUserSetting is replaced
                                    ' by a fresh object, not merged.
                                    ConvertItem(source, .Item(intDestIndex(intSourceCount)), oAppOption)
                                    intSourceCount += 1
                            End Select
                        Next
                    End If
                End If

            End With

            ' intSourceCount is at most intCount, because the loop exits when every dest position
            ' has been filled.
            Return intSourceCount

        End Function

#End Region

#Region "CUserInfo"

        ''' <summary>
        ''' When dest is Nothing, a new V72 entry is created, so this serves both CreateCollection
        ''' and MoveCollection. AuthUserSetting is always rebuilt from source. UserAuthData is
        ''' copied only for card authentication, and AuthCounter only when the source has one. When
        ''' source.AuthCounter is Nothing, a reused dest keeps its previous AuthCounter.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV345.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV72.Device.UserAuth.CUserInfo, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV72.Device.UserAuth.CUserInfo

            ' A Nothing source gives Nothing, even when a dest entry was passed in, and that dest
            ' is left unchanged.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New v4.DataObjectV72.Device.UserAuth.CUserInfo
            End If

            With dest

                ' Passing Nothing makes ConvertAuthUserSetting allocate a new setting. Later steps
                ' in this method, such as the CardAuthData copy and the ReferLicence writes, go
                ' into this new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                'source側にuserauthdataがあれば
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' For any other DeviceAuthMethod value, dest.UserAuthData is not written
                        ' at all. The comparison is an exact, case-sensitive string match against
                        ' "CardAuth".
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            'cardauthのuser情報をuserauthData側に写す
                            'そうすることでcardauthのuserが選ばれた時、cardAuthDataが正しく作成されCardAuthDataのchangedが立つ
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If

                    End With
                End If

                'JOBLOG用のデータ
                If source.AuthCounter IsNot Nothing Then

                    ' A new counter object is created, so every list below starts empty and holds
                    ' only converted copies of the source entries, in source order.
                    .AuthCounter = New v4.DataObjectV72.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim ii As Integer = 0

                        'TotalCounterList
                        .TotalCounterList = New v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each source counter list is read with Count, so it must not be Nothing.
                        ' An empty list leaves the matching V72 list empty.
                        For ii = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(ii), Nothing))
                        Next ii

                        'CopyCounterList
                        .CopyCounterList = New v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ii = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(ii), Nothing))
                        Next ii

                        'PrintCounterList
                        .PrintCounterList = New v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ii = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(ii), Nothing))
                        Next ii

                        'ScanFaxCounterList
                        .ScanFaxCounterList = New v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ii = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(ii), Nothing))
                        Next ii

                        'TotalSizeCounterList
                        .TotalSizeCounterList = New v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For ii = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Size counters use ConvertSizeCounter because they carry a SizeCode
                            ' instead of a CounterType. The other four lists share
                            ' ConvertTypeCounter.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(ii), Nothing))
                        Next ii

                    End With
                End If

                ' Aries6/7 同時処理相当部分
                ' AuthPrintで扱うWORKにArries6のAuthUserSettingの情報を取得する
                With dest.AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the refer-level flag and level are carried over. The remaining
                    ' ReferLicence data is not taken from the source.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                ' 不定の情報を作成しておく
                With dest.AuthUserSetting.ReferLicence.ReferGroupSetting

                    ' Appends twenty group entries whose ReferGroupNo values are the strings "1"
                    ' to "20", in that order. No other field of these entries is set here, and the
                    ' loop runs regardless of the source data.
                    For ii As Integer = 1 To 20
                        Dim item As New v4.DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        item.ReferGroupNo = ii.ToString()
                        .ReferGroupList.Add(item)
                    Next

                End With

                ' The V345 edit flag is translated by the shared helper instead of being copied,
                ' because the two models use separate EEditFlag enums.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function
        ''' <summary>
        ''' dest is ByRef, so when the caller passes Nothing, its variable receives the newly
        ''' created setting. source is read without a Nothing check. The nested FunctionLimit and
        ''' limit objects on both sides are dereferenced directly.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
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
                ' A track name set to Nothing or empty gives "Off", and any other name gives "On".
                ' For example, TrackName "Sales" gives SynchronizedTrack "On".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    ' IsEnableBox, IsEnableAddressManualInput and IsEnableScanToUsb are copied
                    ' only as booleans. Only the five functions below also get a string setting.
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    ' Aries7 同時処理相当部分
                    ' AuthPrintで扱うWORKにArries6のFunctionLimitのIsEnableXXXXAllを取り込む
                    If source.FunctionLimit.IsEnablePrint Then

                        ' Each of the five string settings follows the same rule: a disabled
                        ' function gives "Off", and an enabled one gives "All" or "BlackOnly"
                        ' depending on this option. For example, IsEnableCopy True with the option
                        ' False gives EnableCopy2 "BlackOnly". oAppOption is read only when at
                        ' least one of these five source flags is True.
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If

                    Else
                        .EnablePrint2 = "Off"
                    End If
                    ' PrintSend
                    If source.FunctionLimit.IsEnablePrintSend Then

                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If

                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' Scan
                    If source.FunctionLimit.IsEnableScan Then

                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If

                    Else
                        .EnableScan2 = "Off"
                    End If
                    ' Copy
                    If source.FunctionLimit.IsEnableCopy Then

                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If

                    Else
                        .EnableCopy2 = "Off"
                    End If
                    ' FaxSend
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
                ' The print and send limit blocks are plain field copies, with no range check or
                ' conversion between the models.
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
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    ' Both limit pairs are copied, IsLimitOn/Limit and LimitOn/LimitValue. The
                    ' values are not reconciled with each other.
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies CounterType and Count into dest, creating dest first when it is Nothing. Because
        ''' dest is ByRef, the caller's variable then holds the new object. source must not be
        ''' Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, but it carries SizeCode and Count. It is used only
        ''' for the total-size counter list.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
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
