' Converts user authentication records from the V30 data model to the V40 model. CreateCollection
' builds a fresh V40 list by running ConvertItem on every source entry. MoveCollection instead
' writes source entries into existing destination entries flagged Modified or Appended, from a
' start index on. ConvertItem does the per-user work and calls ConvertAuthUserSetting,
' ConvertTypeCounter and ConvertSizeCounter for the nested parts. Each of these helpers creates
' its target object when given Nothing and otherwise fills the one passed in. No state is kept
' between calls, since the conversion functions are all Shared.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV40.Common.CCommon
Namespace V30toV40.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Empty constructor; the conversions are called through the class as Shared functions, so
        ''' no instance is needed.
        ''' </summary>
        Public Sub New()

        End Sub
        ''' <summary>
        ''' コレクション作成
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>CUserInfoCollection</returns>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection
            ' The result is always a new V40 list and the source list is only read. A Nothing
            ' entry in the source becomes a Nothing entry here, because ConvertItem returns
            ' Nothing for it.
            Dim objV30List As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection

            For Each objSource As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem build a new V40 item for every entry.
                objV30List.Add(ConvertItem(objSource, Nothing))
            Next
            Return objV30List
        End Function
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換後コレクション</param>
        ''' <param name="intStartIndex">開始位置</param>
        ''' <returns>変換した件数</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, _
                        ByVal intStartIndex As Integer) As Integer
            Dim intIndex As Integer
            ' Number of destination slots found eligible, which is also the used length of
            ' indexList.
            Dim intDevCtTmpCount As Integer
            ' Count of source entries written so far. It is the function's return value and the
            ' position in indexList of the next slot to fill.
            Dim intObjIndex As Integer
            Dim indexList() As Integer = Nothing

            'データの作成
            intDevCtTmpCount = 0
            intObjIndex = 0
            With destList
                ' A start index past the last element skips all work and the function returns 0,
                ' as it does for an empty destList.
                If intStartIndex <= .Count - 1 Then
                    ' Example: with intStartIndex 2 and dest flags at 2..5 of Registered,
                    ' Modified, Deleted, Appended, the loop keeps 3 and 5, leaving indexList = {3,
                    ' 5} and intDevCtTmpCount = 2.
                    For intIndex = intStartIndex To .Count - 1
                        'データフラグがNewかEdit以外は確定してるため変換必要なし
                        Select Case .Item(intIndex).EditFlag
                            ' Only slots whose V40 flag is Modified or Appended are reused as
                            ' targets; every other slot is left untouched.
                            Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                                'NOP
                            Case Else
                                Continue For
                        End Select
                        'データ有の場合にIndexを保存する
                        ReDim Preserve indexList(intDevCtTmpCount)
                        indexList(intDevCtTmpCount) = intIndex
                        intDevCtTmpCount += 1
                    Next
                    'データ有の場合に変換する
                    If intDevCtTmpCount > 0 Then
                        For Each objSourceCollection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo _
                        In sourceList
                            ' Pairs the n-th source entry flagged Delete, Copy or Move with the
                            ' n-th collected dest index. Once every collected index is filled, the
                            ' remaining such source entries are not written. Example: targets at 3
                            ' and 5 and source flags Edit, Copy, Move put Copy into 3 and Move into
                            ' 5, and the function returns 2.
                            Select Case objSourceCollection.EditFlag
                                ' Only source entries whose V30 flag is Deleted, Appended or
                                ' Modified are consumed; any other flag is skipped without using
                                ' up a slot.
                                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                     DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops the scan once every collected slot has been written,
                                    ' so intObjIndex never exceeds intDevCtTmpCount.
                                    If intObjIndex >= intDevCtTmpCount Then Exit For
                                    ' ConvertItem fills the existing destination object in place.
                                    ' The return value is not needed because the list already
                                    ' holds that object.
                                    ConvertItem(objSourceCollection, .Item(indexList(intObjIndex)))
                                    intObjIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' Returns how many destination slots were overwritten, from 0 up to the number of
            ' eligible slots. When fewer qualifying source entries exist than slots, the remaining
            ' slots keep their old contents.
            Return intObjIndex
        End Function
        ''' <summary>
        ''' アイテム個別処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後</param>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo, _
                                                     ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo) _
         As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo
            Dim intCount As Integer
            Dim intCount2 As Integer
            Dim objUserReferLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CUserReferLicenceGroup

            ' A Nothing source yields Nothing and leaves any given dest unchanged.
            If source Is Nothing Then
                ConvertItem = Nothing
                Exit Function
            End If
            ' With no dest given, a new V40 item is created and returned; otherwise the caller's
            ' object is updated and returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo
            End If

            With dest
                If Not source.AuthUserSetting Is Nothing Then
                    ' Passing Nothing makes ConvertAuthUserSetting build a new V40 setting, so any
                    ' setting dest held before is replaced rather than merged.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
                End If

                'メンバー番号が付加されている場合のカウンターの設定
                If Not source.AuthCounter Is Nothing Then
                    ' The counter block is rebuilt from scratch: a new object with five freshly
                    ' built lists replaces whatever dest held.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        '累計コピーカウンターコレクションのコピー
                        intCount = 0
                        ' Each list is converted element by element in source order, so positions
                        ' match the source. Every source counter list must be non-null, since its
                        ' Count is read directly.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intCount), Nothing))
                        Next

                        'コピーカウンターコレクションのコピー
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intCount), Nothing))
                        Next

                        'プリントカウンターコレクションのコピー
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intCount), Nothing))
                        Next

                        'ScanFaxカウンターコレクションのコピー
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intCount), Nothing))
                        Next

                        'ペーパーサイズカウンターのコピー
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intCount), Nothing))
                        Next
                    End With
                End If

                ' ConvertAuthUserSetting does not copy ReferLicence, so the refer level is carried
                ' over here. These lines read source.AuthUserSetting.ReferLicence and write the
                ' dest counterpart without a Nothing check, so a source user reaching this point
                ' must carry an AuthUserSetting.
                .AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

                '参照権限グループ
                For intCount2 = 1 To 20
                    ' Adds twenty groups numbered "1" to "20" as strings, setting only
                    ' ReferGroupNo; no group data is read from the source.
                    objUserReferLicenceGroup = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    objUserReferLicenceGroup.ReferGroupNo = intCount2.ToString()
                    .AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(objUserReferLicenceGroup)

                Next intCount2
                ' The V30 edit flag is translated to the V40 enum by GetEditFlag from the imported
                ' V30toV40 common helpers.
                .EditFlag = GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            ConvertItem = dest
        End Function
        ''' <summary>
        ''' AuthUserSetting
        ''' </summary>
        ''' <param name="objV30AuthUserSetting">変換元</param>
        ''' <param name="objV40AuthUserSetting">変換後</param>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal objV30AuthUserSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                                ByRef objV40AuthUserSetting As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting) _
        As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
            ' The target is ByRef, so when the caller passes a Nothing variable it receives the
            ' new instance as well as the return value.
            If objV40AuthUserSetting Is Nothing Then
                objV40AuthUserSetting = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            ' Fields are copied one to one, and the source is read without a Nothing check, so it
            ' must be present. The password is copied as stored, together with its
            ' OverWritePassword flag.
            With objV40AuthUserSetting
                'AuthUserSetting
                .AuthNo = objV30AuthUserSetting.AuthNo
                .UserType = objV30AuthUserSetting.UserType
                .Address = objV30AuthUserSetting.Address
                .UserName = objV30AuthUserSetting.UserName
                .OverWritePassword = objV30AuthUserSetting.OverWritePassword
                .Password = objV30AuthUserSetting.Password
                .TargetTrackType = objV30AuthUserSetting.TargetTrackType
                .TrackID = objV30AuthUserSetting.TrackID
                .TrackName = objV30AuthUserSetting.TrackName

                '利用機能制限
                With .FunctionLimit
                    ' The nested groups are written into the sub-objects the V40 setting already
                    ' holds, not into new ones. Both the V40 setting and the V30 source must
                    ' therefore carry these sub-objects.
                    .IsEnablePrint = objV30AuthUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = objV30AuthUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = objV30AuthUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = objV30AuthUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = objV30AuthUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = objV30AuthUserSetting.FunctionLimit.IsEnableBox
                End With

                '合計プリント
                With .TotalPrint
                    .Limit = objV30AuthUserSetting.TotalPrint.Limit
                    .IsLimitOn = objV30AuthUserSetting.TotalPrint.IsLimitOn
                End With

                '白黒プリント
                With .BwPrint
                    .IsLimitOn = objV30AuthUserSetting.BwPrint.IsLimitOn
                    .IsPrint = objV30AuthUserSetting.BwPrint.IsPrint
                    .Limit = objV30AuthUserSetting.BwPrint.Limit
                End With

                'カラープリント
                With .ColorPrint
                    .IsLimitOn = objV30AuthUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = objV30AuthUserSetting.ColorPrint.IsPrint
                    .Limit = objV30AuthUserSetting.ColorPrint.Limit
                End With

                '制限
                With .ColorSend
                    ' Only the IsSend flag of the colour send restriction is carried over.
                    .IsSend = objV30AuthUserSetting.ColorSend.IsSend
                End With

                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, as
                    ' each exists on both sides.
                    .IsLimitOn = objV30AuthUserSetting.BoxNumberLimit.IsLimitOn
                    .Limit = objV30AuthUserSetting.BoxNumberLimit.Limit
                    .LimitOn = objV30AuthUserSetting.BoxNumberLimit.LimitOn
                    .LimitValue = objV30AuthUserSetting.BoxNumberLimit.LimitValue
                End With
            End With
            Return objV40AuthUserSetting
        End Function
        ''' <summary>
        ''' TypeCounter
        ''' </summary>
        ''' <param name="objV30UserTypeCounter">変換元</param>
        ''' <param name="objV40UserTypeCounter">変換後</param>
        Public Overloads Shared Function ConvertTypeCounter(ByVal objV30UserTypeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                                             ByRef objV40UserTypeCounter As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) _
         As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            ' A Nothing target is created and handed back through the ByRef parameter; an existing
            ' one has CounterType and Count overwritten.
            If objV40UserTypeCounter Is Nothing Then
                objV40UserTypeCounter = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            End If

            With objV40UserTypeCounter
                .CounterType = objV30UserTypeCounter.CounterType
                .Count = objV30UserTypeCounter.Count
            End With
            Return objV40UserTypeCounter
        End Function
        ''' <summary>
        ''' SizeCounter
        ''' </summary>
        ''' <param name="objV30UserSizeCounter">変換元</param>
        ''' <param name="objV40UserSizeCounter">変換後</param>
        Public Overloads Shared Function ConvertSizeCounter(ByVal objV30UserSizeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                                            ByRef objV40UserSizeCounter As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) _
        As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter. ConvertItem always passes Nothing, so each call
            ' from there yields a new size counter.
            If objV40UserSizeCounter Is Nothing Then
                objV40UserSizeCounter = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            End If

            With objV40UserSizeCounter
                .SizeCode = objV30UserSizeCounter.SizeCode
                .Count = objV30UserSizeCounter.Count
            End With
            Return objV40UserSizeCounter
        End Function
    End Class
End Namespace
