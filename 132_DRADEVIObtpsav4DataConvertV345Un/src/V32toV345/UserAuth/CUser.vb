' Converts user-authentication records from the v3.2 data objects into the v3.4.5 data objects.
' CreateCollection builds a new destination list by running each source record through
' ConvertItem. MoveCollection instead writes converted records into existing destination entries
' flagged Appended or Modified, from a given start index. ConvertItem copies the user setting
' through ConvertAuthUserSetting, rebuilds the counter lists with ConvertTypeCounter and
' ConvertSizeCounter, copies the refer-level values, appends twenty numbered refer groups and maps
' the edit flag. Each helper converter fills the destination it is given, or creates one when
' passed Nothing.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V32toV345.Common

Namespace V32toV345.UserAuth
''' <summary>
''' Every member is Shared and no fields are declared, so calls share no state and can be made in
''' any order.
''' </summary>
Public Class CUser
    ''' <summary>
    ''' ユーザー情報コレクション作成処理
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection) As V4.DataObjectV345.Device.UserAuth.CUserInfoCollection
        '返却用
        Dim destList As New V4.DataObjectV345.Device.UserAuth.CUserInfoCollection
        ' ConvertItem is called without a destination, so each element yields a new object, added
        ' in source order; a Nothing element yields Nothing, which is added as is.
        For Each element As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList
            '追加
            destList.Add(ConvertItem(element))
        Next

        '返却
        Return destList
    End Function
    ''' <summary>
    ''' データ移送処理
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                                   ByRef destList As V4.DataObjectV345.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' addIndex holds the destination positions open for overwriting, cnt counts them, and
        ' setIndex counts the source items moved so far, which is also the return value.
        Dim i As Integer
        Dim cnt As Integer = 0
        Dim addIndex() As Integer = Nothing
        Dim setIndex As Integer = 0
        With destList
            ' Nothing is converted unless intStartIndex is within the list. For example, with 5
            ' entries, a start of 3 scans indices 3 and 4, and a start of 4 scans index 4.
            If intStartIndex <= (.Count - 1) Then
                For i = intStartIndex To .Count - 1
                    ' Only destination entries flagged Appended or Modified become slots; entries
                    ' with any other flag are left untouched.
                    Select Case .Item(i).EditFlag

                        Case V4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended, V4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' The array grows by one element per match, and Preserve keeps the
                            ' indices already stored.
                            ReDim Preserve addIndex(0 To cnt)
                            addIndex(cnt) = i
                            cnt += 1
                    End Select
                Next
                ' With no slots found, the source list is not read and the function returns 0.
                If cnt > 0 Then
                    For Each element As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList
                        Select Case element.EditFlag
                            ' Source items flagged Registered qualify as well as Appended and
                            ' Modified; items with any other flag are skipped and use no slot. For
                            ' example, slots {3, 4} and three qualifying source items send the
                            ' first to index 3, the second to index 4, and leave the third
                            ' unmoved, returning 2.
                            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Qualifying source items are matched to those slots in order.
                                ' When the slots run out, the remaining items are not moved.
                                If setIndex >= cnt Then Exit For
                                ' Because a destination is passed, ConvertItem updates that
                                ' existing object in place instead of creating a new one.
                                ConvertItem(element, destList(addIndex(setIndex)))
                                setIndex += 1
                        End Select
                    Next
                End If
            End If
        End With
        ' The count of items actually converted, which is at most the number of slots.
        Return setIndex
    End Function
    ''' <summary>
    ''' データ変換処理
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo, Optional ByVal dest As V4.DataObjectV345.Device.UserAuth.CUserInfo = Nothing) As V4.DataObjectV345.Device.UserAuth.CUserInfo

        ' A Nothing source returns Nothing before any destination is created or changed.
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New V4.DataObjectV345.Device.UserAuth.CUserInfo
        End If

        With dest

            ' Passing Nothing makes ConvertAuthUserSetting build a new object, so any setting
            ' already on the destination is replaced rather than updated.
            If Not source.AuthUserSetting Is Nothing Then
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
            End If

            If Not source.AuthCounter Is Nothing Then

                ' The counter block is always rebuilt from new objects, so counters already on the
                ' destination are discarded. Each list keeps the source order, one converted entry
                ' per source entry.
                .AuthCounter = New V4.DataObjectV345.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    Dim i As Integer = 0
                    .TotalCounterList = New V4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' These loops read each source counter list without a Nothing check, so every
                    ' list must be set whenever AuthCounter is present.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next
                    .CopyCounterList = New V4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next
                    .PrintCounterList = New V4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next
                    .ScanFaxCounterList = New V4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next
                    .TotalSizeCounterList = New V4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With

            End If

            '使用可レベル設定
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' This step reads source.AuthUserSetting and dest.AuthUserSetting without a
                ' Nothing check, so both must be set by this point. It also runs after the setting
                ' conversion, which creates the destination ReferLicence branch it writes into.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            Dim GroupCount As Integer
            Dim sLicenceGroup As V4.DataObjectV345.Device.UserAuth.Parameter.CUserReferLicenceGroup = Nothing

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Twenty groups are appended, numbered "1" to "20" as strings. Only ReferGroupNo
                ' is set on each group, and no group data is taken from the source.
                For GroupCount = 1 To 20 Step 1

                    sLicenceGroup = New V4.DataObjectV345.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    sLicenceGroup.ReferGroupNo = GroupCount.ToString
                    .ReferGroupList.Add(sLicenceGroup)
                Next
            End With

            ' The v3.2 edit flag is translated into the v3.4.5 enum by CCommon.GetEditFlag rather
            ' than assigned directly, because the two enum types differ.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function
    ''' <summary>
    '''  「ユーザー保存設定保存」クラスの変換処理
    ''' </summary>
    ''' <param name="objV32AuthUserSetting">ユーザー保存設定保存バージョン3.2クラス</param>
    ''' <param name="objV34AuthUserSetting">ユーザー保存設定保存バージョン3.4クラス</param>
    ''' <returns>ユーザー保存設定保存バージョン3.4クラス</returns>
    Public Shared Function ConvertAuthUserSetting(ByVal objV32AuthUserSetting As V3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef objV34AuthUserSetting As V4.DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting _
                                                 ) As DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting

        ' Because the parameter is ByRef, a caller that passes a variable gets the new object in
        ' that variable as well as in the return value. ConvertItem passes Nothing, so it uses
        ' only the return value.
        If objV34AuthUserSetting Is Nothing Then
            objV34AuthUserSetting = New V4.DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting
        End If

        With objV34AuthUserSetting

            ' Scalar members are copied one to one. The password is copied together with its
            ' OverWritePassword flag.
            .AuthNo = objV32AuthUserSetting.AuthNo
            .UserType = objV32AuthUserSetting.UserType

            .Address = objV32AuthUserSetting.Address
            .UserName = objV32AuthUserSetting.UserName

            .OverWritePassword = objV32AuthUserSetting.OverWritePassword
            .Password = objV32AuthUserSetting.Password

            .TargetTrackType = objV32AuthUserSetting.TargetTrackType
            .TrackID = objV32AuthUserSetting.TrackID
            .TrackName = objV32AuthUserSetting.TrackName

            ' The nested groups are written member by member into the destination's existing
            ' FunctionLimit, TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit objects
            ' rather than assigned as whole objects, so the source and destination keep separate
            ' instances.
            With .FunctionLimit
                .IsEnablePrint = objV32AuthUserSetting.FunctionLimit.IsEnablePrint
                .IsEnableScan = objV32AuthUserSetting.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = objV32AuthUserSetting.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = objV32AuthUserSetting.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = objV32AuthUserSetting.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = objV32AuthUserSetting.FunctionLimit.IsEnableBox
            End With

            With .TotalPrint
                .Limit = objV32AuthUserSetting.TotalPrint.Limit
                .IsLimitOn = objV32AuthUserSetting.TotalPrint.IsLimitOn
            End With

            With .BwPrint
                .IsLimitOn = objV32AuthUserSetting.BwPrint.IsLimitOn
                .IsPrint = objV32AuthUserSetting.BwPrint.IsPrint
                .Limit = objV32AuthUserSetting.BwPrint.Limit
            End With

            With .ColorPrint
                .IsLimitOn = objV32AuthUserSetting.ColorPrint.IsLimitOn
                .IsPrint = objV32AuthUserSetting.ColorPrint.IsPrint
                .Limit = objV32AuthUserSetting.ColorPrint.Limit
            End With

            With .ColorSend
                .IsSend = objV32AuthUserSetting.ColorSend.IsSend
            End With

            ' Both value pairs are carried over, IsLimitOn with Limit and LimitOn with LimitValue,
            ' so neither form is lost in the conversion.
            With .BoxNumberLimit
                .IsLimitOn = objV32AuthUserSetting.BoxNumberLimit.IsLimitOn
                .Limit = objV32AuthUserSetting.BoxNumberLimit.Limit
                .LimitOn = objV32AuthUserSetting.BoxNumberLimit.LimitOn
                .LimitValue = objV32AuthUserSetting.BoxNumberLimit.LimitValue
            End With

        End With

        Return objV34AuthUserSetting
    End Function
    ''' <summary>
    ''' 「ユーザー別カウンター情報」クラスの変換処理
    ''' </summary>
    ''' <param name="objV32UserTypeCounter">ユーザー別カウンター情報バージョン3.2クラス</param>
    ''' <param name="objV34UserTypeCounter">ユーザー別カウンター情報バージョン3.4クラス</param>
    ''' <returns>ユーザー別カウンター情報バージョン3.4クラス</returns>
    Public Shared Function ConvertTypeCounter(ByVal objV32UserTypeCounter As V3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef objV34UserTypeCounter As V4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter _
                                             ) As V4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter

        ' Same fill-or-create pattern as ConvertAuthUserSetting: a Nothing destination is replaced
        ' by a new counter, which the ByRef parameter also hands back to the caller.
        If objV34UserTypeCounter Is Nothing Then
            objV34UserTypeCounter = New V4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter
        End If

        With objV34UserTypeCounter
            .CounterType = objV32UserTypeCounter.CounterType
            ' Only the counter type and its count are copied. A Nothing source counter is not
            ' checked for and would fail here.
            .Count = objV32UserTypeCounter.Count
        End With

        Return objV34UserTypeCounter
    End Function
    ''' <summary>
    ''' 「ユーザー別集計カウンター情報」クラスの変換処理
    ''' </summary>
    ''' <param name="objV32UserSizeCounter">ユーザー別集計カウンター情報バージョン3.2クラス</param>
    ''' <param name="objV34UserSizeCounter">ユーザー別集計カウンター情報バージョン3.4クラス</param>
    ''' <returns>ユーザー別集計カウンター情報バージョン3.4クラス</returns>
    Public Shared Function ConvertSizeCounter(ByVal objV32UserSizeCounter As V3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef objV34UserSizeCounter As V4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter _
                                             ) As V4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter

        ' Same fill-or-create pattern as ConvertTypeCounter, used for the size counters that
        ' ConvertItem rebuilds.
        If objV34UserSizeCounter Is Nothing Then
            objV34UserSizeCounter = New V4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter
        End If

        With objV34UserSizeCounter
            ' The size code and its count are copied as is, so the destination keeps the source's
            ' size coding.
            .SizeCode = objV32UserSizeCounter.SizeCode
            .Count = objV32UserSizeCounter.Count
        End With

        Return objV34UserSizeCounter
    End Function
End Class
End Namespace
