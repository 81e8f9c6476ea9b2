' Converts user-authentication records from the DataObjectV5211 model into the V345 model.
' CreateCollection builds a new collection from every source item, while MoveCollection writes
' converted source items over existing destination items flagged Deleted or Modified. Both send
' each item through ConvertItem, which rebuilds the user setting with ConvertAuthUserSetting,
' copies card authentication data and rebuilds the counter lists with ConvertTypeCounter and
' ConvertSizeCounter. The helper converters take dest ByRef: when given Nothing they create a new
' object, and the caller's variable then points to it.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter

Namespace v5211toV345.UserAuth

    Public Class CUser

#Region "收集配置"

        ''' <summary>
        ''' 集合项转换,转换后的新集合
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.UserAuth.CUserInfoCollection _
                                           , ByVal oAppOption As CAppOption) As CUserInfoCollection
            CreateCollection = New CUserInfoCollection()
            For Each sourceItem As DataObjectV5211.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem build a new CUserInfo for each item,
                ' so no destination object is shared. A Nothing source entry gives Nothing, and
                ' that value is passed to Add.
                CreateCollection.Add(ConvertItem(sourceItem, Nothing, oAppOption))
            Next
        End Function

        ''' <summary>
        ''' 集合项转换,更新原集合
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.UserAuth.CUserInfoCollection _
                                          , ByRef destList As CUserInfoCollection _
                                          , ByVal intStartIndex As Integer _
                                          , ByVal oAppOption As CAppOption) As Integer
            Dim i As Integer
            Dim intLength As Integer
            Dim arrIndex() As Integer = Nothing
            intLength = 0
            Dim intCount As Integer = 0

            With destList
                ' Nothing is moved unless intStartIndex is a valid index of destList;
                ' otherwise the result is 0.
                If intStartIndex <= .Count - 1 Then
                    ' Collects the indexes of destination items flagged Deleted or Modified, in
                    ' ascending order, growing arrIndex one slot at a time. For example, with five
                    ' items and start index 1, where items 1 and 3 are Modified and Deleted,
                    ' arrIndex becomes {1, 3} and intLength becomes 2.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case EEditFlag.Deleted, EEditFlag.Modified
                                ReDim Preserve arrIndex(intLength)
                                arrIndex(intLength) = i
                                intLength = intLength + 1
                        End Select
                    Next i

                    If intLength > 0 Then
                        ' Source items flagged None, Add or Update each fill the next collected
                        ' slot in order until every slot is filled; source items with any other
                        ' flag are skipped and use no slot.
                        For Each sourceItem As DataObjectV5211.Device.UserAuth.CUserInfo In sourceList
                            ' Stops once every collected slot is filled, so the result never
                            ' exceeds intLength.
                            If intCount >= intLength Then Exit For
                            Select Case sourceItem.EditFlag
                                ' Only source items flagged Registered, Appended or Modified are
                                ' converted. Continuing the example, if the source flags are
                                ' Registered, then another value, then Appended, the first fills
                                ' destination item 1, the second is skipped and the third fills
                                ' item 3, giving a result of 2.
                                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' ConvertItem fills the existing destination object in place,
                                    ' so its return value is not needed here. The item's
                                    ' AuthUserSetting and, when the source has counters, its
                                    ' AuthCounter are replaced with new objects rather than
                                    ' updated.
                                    ConvertItem(sourceItem, .Item(arrIndex(intCount)), oAppOption)
                                    intCount = intCount + 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is the number of destination items overwritten. It is 0 when the start
            ' index is past the end, no destination item qualifies or no source item qualifies.
            MoveCollection = intCount
        End Function

#End Region

#Region "单一项配置"
        ''' <summary>
        ''' 通过配置类转化数据
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.UserAuth.CUserInfo _
                                        , ByVal dest As CUserInfo _
                                        , ByVal oAppOption As CAppOption) As CUserInfo
            ' A Nothing source gives Nothing, and a supplied dest is left unchanged.
            If source Is Nothing Then
                ConvertItem = Nothing
                Exit Function
            End If
            If dest Is Nothing Then
                dest = New CUserInfo()
            End If

            With dest
                '设置用户基本信息
                .AuthUserSetting = ConvertAuthUserSetting(source:=source.AuthUserSetting, dest:=Nothing, oAppOption:=oAppOption)

                '设置用户认证数据信息
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Authentication data is copied only for CardAuth with a Felica, Mifare or
                        ' Hid card type. In every other case the destination's UserAuthData keeps
                        ' the values it already had.
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"
                                Select Case source.UserAuthData.CardType
                                    Case "Felica", "Mifare", "Hid"
                                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                        .AuthNo = source.UserAuthData.AuthNo
                                        .AuthDataSize = source.UserAuthData.AuthDataSize
                                        .AuthData = source.UserAuthData.AuthData
                                        .CardType = source.UserAuthData.CardType
                                End Select
                        End Select
                    End With
                End If

                '计数器设置
                If Not (source.AuthCounter Is Nothing) Then
                    Dim i As Integer
                    Dim destTypeCounter As CTypeCounter
                    Dim destSizeCounter As CSizeCounter

                    .AuthCounter = New CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        '合计数
                        i = 0
                        .TotalCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' dest is passed ByRef, so after each call this variable holds the
                            ' counter just added. Resetting it to Nothing makes the next call
                            ' create a new object. Without the reset, every list entry would be
                            ' the same instance, overwritten each time.
                            destTypeCounter = Nothing
                            .TotalCounterList.Add(ConvertTypeCounter(source:=source.AuthCounter.TotalCounterList(i), dest:=destTypeCounter))
                        Next

                        '复印数
                        .CopyCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            destTypeCounter = Nothing
                            .CopyCounterList.Add(ConvertTypeCounter(source:=source.AuthCounter.CopyCounterList(i), dest:=destTypeCounter))
                        Next

                        '打印数
                        .PrintCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            destTypeCounter = Nothing
                            .PrintCounterList.Add(ConvertTypeCounter(source:=source.AuthCounter.PrintCounterList(i), dest:=destTypeCounter))
                        Next

                        '传真/扫描数
                        .ScanFaxCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            destTypeCounter = Nothing
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source:=source.AuthCounter.ScanFaxCounterList(i), dest:=destTypeCounter))
                        Next

                        '尺寸合计数
                        .TotalSizeCounterList = New CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            destSizeCounter = Nothing
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source:=source.AuthCounter.TotalSizeCounterList(i), dest:=destSizeCounter))
                        Next
                    End With

                    ' The reference licence defaults are applied only when the source has an
                    ' AuthCounter. SetDefault is called, and then twenty groups numbered "1" to
                    ' "20" are appended to ReferGroupList.
                    Dim referLicenceGroup As CUserReferLicenceGroup
                    With .AuthUserSetting.ReferLicence.ReferLevelSetting
                        .SetDefault()
                    End With

                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        For intIndex As Integer = 1 To 20
                            referLicenceGroup = New CUserReferLicenceGroup()
                            referLicenceGroup.ReferGroupNo = intIndex.ToString()
                            .ReferGroupList.Add(referLicenceGroup)
                        Next
                    End With
                End If

                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' Whether to clear counters is copied directly from the source item.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ConvertItem = dest
        End Function

#End Region

#Region "用户基本信息设置"

        ''' <summary>
        ''' source and its ColorSend and FunctionLimit are read without a Nothing check, so they
        ''' must be set. If dest is supplied, it is updated in place and also returned.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting _
                                                    , ByRef dest As CAuthUserSetting _
                                                    , ByVal oAppOption As CAppOption) As CAuthUserSetting
            If dest Is Nothing Then
                dest = New CAuthUserSetting()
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
                ' Only these scalar fields, the ColorSend flag and the FunctionLimit flags are set
                ' here. Fields of CAuthUserSetting that are not listed keep the values given by
                ' the constructor or the existing dest.
                .IconID = source.IconID

                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' The string fields override the Boolean values copied above: only "Off" gives
                    ' False, and any other value, including Nothing, gives True. For example, a
                    ' source with IsEnablePrint False and EnablePrint2 "On" ends up with print
                    ' enabled. IsEnablePrintSend and IsEnableScanToUsb keep their copied values.
                    With source.FunctionLimit
                        If .EnablePrint2 = "Off" Then
                            dest.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.FunctionLimit.IsEnablePrint = True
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
                        ' These three flags are forced to True whatever the source holds, so the
                        ' ColorSend value copied earlier has no effect.
                        dest.ColorSend.IsSend = True
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    End With
                End With
            End With
            Return dest
        End Function

#End Region

#Region "类型计数器设置"

        ''' <summary>
        ''' Copies the counter type and count, reusing dest when it is supplied. source must not be
        ''' Nothing. Callers building lists must pass a Nothing variable for each entry.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter _
                                                , ByRef dest As CTypeCounter) As CTypeCounter
            If dest Is Nothing Then
                dest = New CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

#End Region

#Region "尺寸计数器设置"
        ''' <summary>
        ''' Copies the size code and count in the same way as ConvertTypeCounter. dest is created
        ''' when it is Nothing and returned through both the ByRef parameter and the result.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter _
                                                , ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then
                dest = New CSizeCounter()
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
