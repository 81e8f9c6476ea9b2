' Converts V50 user-authentication records into V72 records. It can build a new collection, or it
' can fill the free slots of an existing V72 collection. Both paths pass each source record
' through ConvertItem. ConvertItem rebuilds the auth-user setting through ConvertAuthUserSetting
' and the counter lists through ConvertTypeCounter and ConvertSizeCounter. The monochrome flag is
' passed unchanged from the collection methods down to ConvertAuthUserSetting, where it decides
' how the colour-mode function limits are mapped. Every member is Shared, so no state is kept
' between calls.
Imports V50UserAuth = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports V50Param = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports V50Common = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV72.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV72.UserAuth
''' <summary>
''' Groups the conversion steps as Shared functions, so nothing is stored on instances.
''' </summary>
Public Class CUser
#Region " Public method(Create) "
    ''' <summary>
    ''' 変換前のコレクションから、変換後のコレクションを作成します
    ''' </summary>
    ''' <param name="sourceList">変換元コレクション</param>
    ''' <param name="oAppOption">Appセッティング</param>
    ''' <returns>変換後コレクション</returns>
    ''' <remarks>
    ''' ・期待値は全項目が設定済みであること
    ''' </remarks>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As V50UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserInfoCollection
        ' Each source item is converted with no target, so ConvertItem builds a new V72 record
        ' every time. The result has as many entries as sourceList, in the same order, and a
        ' Nothing source item adds a Nothing entry.
        Dim retList As New CUserInfoCollection

        '変換元コレクションを繰返し処理します
        For Each item As V50UserAuth.CUserInfo In sourceList
            retList.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
        Next

        Return retList
    End Function
#End Region '/Public method(Create)

#Region " Public method(Move) "
    ''' <summary>
    ''' 変換元コレクションから変換済コレクションへ、
    ''' 未設定項目をコピーしたコレクションを作成します
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <param name="destList">変換済コレクション</param>
    ''' <param name="intStartIndex">未設定項目のあるindex</param>
    ''' <param name="oAppOption">Appセッティング</param>
    ''' <returns>設定した件数</returns>
    ''' <remarks>
    ''' 変換済コレクションの未設定項目のEditFlagを持ってindexを特定します
    ''' </remarks>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As V50UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
        Const METHOD_NAME As String = "MoveCollection" & "(CConvertSuperClass)"
        ' Holds the indices of free destination slots. It stays unallocated when no slot is found,
        ' which is why it is only read after intCount has been checked.
        Dim intUnCreate() As Integer
        Dim intCount As Integer = 0
        Dim intSourceCount As Integer = 0

        '変換済コレクションで処理を削ります
        With destList
            ' Slots are searched only when intStartIndex is at or before the last index. With Count 5,
            ' a start of 5 or more finds no slots and returns 0.
            If (intStartIndex < .Count) Then
                'EditFlagが""か"INSERT"の場合
                For index As Integer = intStartIndex To .Count - 1

                    '未設定項目の場合
                    Select Case .Item(index).EditFlag
                        ' Only not-registered and appended records count as free slots; a record
                        ' with any other flag is never overwritten.
                        Case CEnumDefine.EEditFlag.NotRegistered, CEnumDefine.EEditFlag.Appended
                            ' The array grows by one element per free slot. Example: with a dest
                            ' Count of 5, a start of 2, and slots 2 and 4 flagged free, the array
                            ' becomes {2, 4} and intCount becomes 2.
                            ReDim Preserve intUnCreate(intCount)
                            intUnCreate(intCount) = index
                            intCount += 1
                    End Select
                Next
                'インデックスを取れなかった項目は追記しない
                If intCount > 0 Then
                    '変換元コレクションを繰返し処理します
                    For Each item As V50UserAuth.CUserInfo In sourceList
                        Select Case item.EditFlag
                            ' Source records with any other edit flag are skipped and do not use
                            ' up a slot.
                            Case V50Common.CEnumDefine.EEditFlag.Registered, V50Common.CEnumDefine.EEditFlag.NotRegistered, V50Common.CEnumDefine.EEditFlag.Appended
                                ' The k-th matching source item is written into the k-th free
                                ' slot. Once every free slot is filled, the remaining matching
                                ' source items are not moved. The dest object is changed in place,
                                ' so the return value is not needed here.
                                If intSourceCount >= intCount Then Exit For
                                ' Continuing the example, with three eligible source items the
                                ' first goes into slot 2, the second into slot 4, the third is not
                                ' moved, and 2 is returned.
                                ConvertItem(item, .Item(intUnCreate(intSourceCount)), oAppOption, IsMonochrome)
                                intSourceCount += 1
                        End Select
                    Next
                End If
            End If
        End With
        ' Counts the source items actually written, which is never more than the number of free
        ' slots found.
        Return intSourceCount
    End Function
#End Region '/Public method(Move)

#Region " Public method(Convert) "
    ''' <summary>
    ''' １要素を変換します
    ''' </summary>
    ''' <param name="source">変換元要素</param>
    ''' <param name="dest">変換先要素</param>
    ''' <param name="oAppOption">Appセッティング</param>
    ''' <returns>変換後の要素</returns>
    ''' <remarks></remarks>
    Public Shared Overloads Function ConvertItem(ByVal source As V50UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserInfo
        ' A missing source gives Nothing rather than an empty record, and CreateCollection adds
        ' that Nothing to its result as it is.
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then
            ' When MoveCollection passes an existing slot, that object is updated in place instead
            ' of a new one being created.
            dest = New CUserInfo
        End If

        With dest
            ' No target is passed here, so a new setting object replaces whatever the destination
            ' held. The later card-data and refer-licence steps write into this new object.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, , oAppOption, IsMonochrome)

            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Card data is copied only for card authentication. For any other method the
                    ' destination's UserAuthData fields are left as they were, and the new
                    ' setting's card data is not set here.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' Uses the outer dest because the inner With points at UserAuthData.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            If Not source.AuthCounter Is Nothing Then
                ' A new counter object replaces any existing one, so its five lists hold only
                ' converted copies of the source lists, in source order. When the source has no
                ' counter, the destination's counter is left as it was.
                .AuthCounter = New CAuthCounter()
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    Dim index As Integer = 0

                    .TotalCounterList = New CTypeCounterCollection()
                    For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(index)))
                    Next

                    .CopyCounterList = New CTypeCounterCollection()
                    For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(index)))
                    Next

                    .PrintCounterList = New CTypeCounterCollection()
                    For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(index)))
                    Next

                    .ScanFaxCounterList = New CTypeCounterCollection()
                    For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index)))
                    Next

                    .TotalSizeCounterList = New CSizeCounterCollection()
                    For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index)))
                    Next
                End With
            End If

            ' Runs after ConvertAuthUserSetting, which does not copy the refer licence, so the
            ' level settings are copied here from the source setting.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim intRef As CUserReferLicenceGroup
                ' Appends twenty group entries numbered "1" to "20" as strings. The source's group
                ' settings are not read, so every converted user gets the same twenty numbers.
                For i As Integer = 1 To 20
                    intRef = New CUserReferLicenceGroup
                    intRef.ReferGroupNo = i.ToString()
                    .ReferGroupList.Add(intRef)
                Next
            End With

            ' Maps the V50 edit flag to the V72 enum through the common helper.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies one V50 auth-user setting into a V72 one, creating the target when none is given. The
    ''' source must not be Nothing, because its members are read without a check.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As V50Param.CAuthUserSetting, Optional ByRef dest As CAuthUserSetting = Nothing, Optional ByVal oAppOption As CAppOption = Nothing, Optional ByVal IsMonochrome As Boolean = Nothing) As CAuthUserSetting
        If dest Is Nothing Then dest = New CAuthUserSetting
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
            ' The track-sync switch is derived rather than copied: a non-empty copied track name
            ' gives "On", and an empty or Nothing name gives "Off".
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
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                ' Colour devices keep the three colour-mode limits exactly as in the source.
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' On a monochrome device a "BlackOnly" limit becomes "All". For example, an
                    ' EnableCopy2 of "BlackOnly" maps to "All", and any other value passes through
                    ' unchanged; print and print-send follow the same rule below.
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

                ' Scan and fax-send limits are copied unchanged whatever the monochrome flag is.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With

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

            ' Both pairs of box-number limit fields are copied as they are.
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
    ''' Copies the counter type and count. With no target a new counter is created; a target that is
    ''' passed in is filled and returned.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V50Param.CTypeCounter, Optional ByRef dest As CTypeCounter = Nothing) As CTypeCounter
        If dest Is Nothing Then dest = New CTypeCounter()
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Follows the same pattern for size counters, copying the size code and the count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V50Param.CSizeCounter, Optional ByRef dest As CSizeCounter = Nothing) As CSizeCounter
        If dest Is Nothing Then dest = New CSizeCounter()
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest

    End Function
#End Region

End Class
End Namespace
