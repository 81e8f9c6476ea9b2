' Converts user authentication entries from the V511s object model into the V5211 object model.
' CreateCollection builds a new list, and MoveCollection rewrites the edited entries of an
' existing list in place, pairing them with the edited source users by order. ConvertItem
' assembles one user from ConvertAuthUserSetting, a conditional copy of the card authentication
' data, and the counter converters. The CAppOption object is passed from the collection methods
' down to ConvertAuthUserSetting, but none of the shown code reads it. The print, copy, scan and
' fax access levels are derived from the source's boolean flags. All members are Shared and no
' state is kept between calls.
Imports V511s = DRADEVIO.bt.psa.v4.DataObjectV511s
Imports V5211 = DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V511stov5211.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter

Namespace V511stov5211.UserAuth
''' <summary>
''' CUser  生成データクラスです。
''' </summary>
Public Class CUser
    ''' <summary>
    ''' UserInfoCollectionを生成します。（全件）
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As V511s.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As V5211.Device.UserAuth.CUserInfoCollection
        ''空のコレクションクラスを生成
        Dim destList As New V5211.Device.UserAuth.CUserInfoCollection
        ''リスト数分繰り返し
        Dim source As V511s.Device.UserAuth.CUserInfo
        ' Each source user is converted with Nothing as the destination, so every entry is a new
        ' object. An empty source gives an empty list, and a Nothing item produces a Nothing
        ' passed to Add.
        For Each source In sourceList
            ''アイテムを追加
            destList.Add(ConvertItem(source, Nothing, oAppOption))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' UserInfoCollectionを移し変えます。（編集分）
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V511s.Device.UserAuth.CUserInfoCollection, ByRef destList As V5211.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
        Dim i As Integer
        ''取得した配列を格納する配列
        Dim aryIndex() As Integer = Nothing
        ' aryIndexL counts the collected destination indexes and is also the next free slot in
        ' aryIndex, which grows by one slot per hit.
        Dim aryIndexL As Integer = 0
        ''再格納用にlistから順序を取得する為のカウンタ
        Dim ccnt As Integer = 0
        ''編集対象のindexと配列番号を取得
        With destList
            ' The scan runs only when intStartIndex is below Count. With Count 3, starts 0 to
            ' 2 are scanned, while 3 or more return 0.
            If intStartIndex < .Count Then
                For i = intStartIndex To .Count - 1
                    ''変換元がEditのものの配列を取得
                    Select Case .Item(i).EditFlag
                        ' Only destination users flagged Modified or Appended are collected, in
                        ' ascending index order. Example: with start 0 and flags Appended,
                        ' unflagged, Modified, the result is aryIndex {0, 2}.
                        Case V5211.Device.Common.CEnumDefine.EEditFlag.Modified, V5211.Device.Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve aryIndex(aryIndexL)
                            aryIndex(aryIndexL) = i
                            aryIndexL += 1
                    End Select
                Next
                ''変換するものが１件以上あった場合
                If aryIndexL > 0 Then
                    Dim source As V511s.Device.UserAuth.CUserInfo
                    ' The source list is walked from its first item whatever intStartIndex is.
                    ' Source users flagged Deleted qualify here too and use up destination slots.
                    For Each source In sourceList
                        ''変換元がSyncDelのアイテムは除く
                        Select Case source.EditFlag
                            Case V511s.Device.Common.CEnumDefine.EEditFlag.Modified, V511s.Device.Common.CEnumDefine.EEditFlag.Deleted, V511s.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' The n-th qualifying source user fills the n-th collected
                                ' destination index, so both lists must keep the same order. Once
                                ' the collected indexes are used up, the remaining qualifying
                                ' source users are skipped. The object is changed in place, so
                                ' the return value is not needed.
                                If ccnt >= aryIndexL Then Exit For
                                ' The existing destination user is written into directly. Inside
                                ' ConvertItem, however, AuthUserSetting and AuthCounter are
                                ' replaced by new objects.
                                ConvertItem(source, destList(aryIndex(ccnt)), oAppOption)
                                ccnt += 1
                        End Select
                    Next
                End If
            End If
        End With
        ' Returns the number of destination users overwritten. It is 0 when the start index is
        ' past the end or no edited entries exist.
        Return ccnt
    End Function

    ''' <summary>
    ''' UserInfo変換します。
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V511s.Device.UserAuth.CUserInfo, ByVal dest As V5211.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As V5211.Device.UserAuth.CUserInfo
        ' A Nothing source returns Nothing, and any dest passed in stays as it was.
        If source Is Nothing Then
            Return Nothing
        End If
        ' dest is ByVal, so a newly created user reaches the caller only through the return value.
        If dest Is Nothing Then
            dest = New V5211.Device.UserAuth.CUserInfo
        End If
        With dest
            ''AuthUserSetting 
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            ''UserAuthData 
            If source.UserAuthData IsNot Nothing Then
                ' UserAuthData is not replaced. Its existing object on dest is written into, so
                ' that object must already exist.
                With .UserAuthData
                    ' The card fields are copied only when the method string equals "CardAuth".
                    ' For any other method, dest keeps its previous UserAuthData values, including
                    ' DeviceAuthMethod.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        ''DeviceAuthMethod 
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        ''AuthNo 
                        .AuthNo = source.UserAuthData.AuthNo
                        ''AuthDataSize 
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        ''AuthData 
                        .AuthData = source.UserAuthData.AuthData
                        ''CardType 
                        .CardType = source.UserAuthData.CardType
                    End If
                End With
            End If
            ''AuthCounter 
            If source.AuthCounter IsNot Nothing Then
                ' The counter block is rebuilt only when the source has one. Otherwise dest keeps
                ' its current AuthCounter.
                .AuthCounter = New V5211.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    ''AuthNo 
                    .AuthNo = source.AuthCounter.AuthNo
                    ''UserType 
                    .UserType = source.AuthCounter.UserType
                    ''TotalCounterList 
                    Dim iSourceCollectionIndex As Integer = 0
                    ' Each counter list is replaced by a new collection filled in source order.
                    ' Every source sub-list must be non-Nothing.
                    .TotalCounterList = New V5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For iSourceCollectionIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(iSourceCollectionIndex), Nothing))
                    Next
                    ''CopyCounterList 
                    .CopyCounterList = New V5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For iSourceCollectionIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(iSourceCollectionIndex), Nothing))
                    Next
                    ''PrintCounterList 
                    .PrintCounterList = New V5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For iSourceCollectionIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(iSourceCollectionIndex), Nothing))
                    Next
                    ''ScanFaxCounterList 
                    .ScanFaxCounterList = New V5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For iSourceCollectionIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(iSourceCollectionIndex), Nothing))
                    Next
                    ''TotalSizeCounterList 
                    .TotalSizeCounterList = New V5211.Device.UserAuth.Parameter.CSizeCounterCollection
                    For iSourceCollectionIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(iSourceCollectionIndex), Nothing))
                    Next
                End With
            End If
            ''EditFlag 
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            ''IsExecuteCounterClear 
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function


    ''' <summary>
    ''' AuthUserSetting変換します。
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As V511s.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V5211.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As V5211.Device.UserAuth.Parameter.CAuthUserSetting
        ' dest is ByRef, so an object created here also updates the caller's variable. ConvertItem
        ' always passes Nothing.
        If dest Is Nothing Then
            dest = New V5211.Device.UserAuth.Parameter.CAuthUserSetting
        End If
        ' Scalar fields are copied as they are. The nested FunctionLimit and ColorSend objects are
        ' not created here, so dest must already hold them.
        With dest
            ''AuthNo 
            .AuthNo = source.AuthNo
            ''UserType 
            .UserType = source.UserType
            ''Address 
            .Address = source.Address
            ''UserName 
            .UserName = source.UserName
            ''OverWritePassword 
            .OverWritePassword = source.OverWritePassword
            ''Password 
            .Password = source.Password
            ''TargetTrackType 
            .TargetTrackType = source.TargetTrackType
            ''TrackID 
            .TrackID = source.TrackID
            ''TrackName 
            .TrackName = source.TrackName
            ''IconID 
            .IconID = source.IconID
            ''SynchronizedTrack
            If (Not String.IsNullOrEmpty(.TrackName)) Then
                ' The value comes from the TrackName just copied onto dest. Example: "Sales" gives
                ' "On", while Nothing or an empty string gives "Off".
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            ''FunctionLimit 
            With .FunctionLimit
                ' The six original booleans are copied unchanged. The string levels below are then
                ' derived from them together with the colour flags.
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb


                ''EnablePrint2
                If (source.FunctionLimit.IsEnablePrint) Then
                    ' When print is allowed, the level starts at "Off" and is raised. ColorPrint
                    ' True gives "All" whatever BwPrint is, and only BwPrint True gives
                    ' "BlackOnly". An allowed print with both flags False therefore still ends as
                    ' "Off".
                    .EnablePrint2 = "Off"
                    If (source.ColorPrint.IsPrint) Then
                        .EnablePrint2 = "All"
                    ElseIf (source.BwPrint.IsPrint) Then
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                ''EnableScan2
                If (source.FunctionLimit.IsEnableScan) Then
                    ' When scan is allowed, the level is never "Off". It is "All" if IsSend is
                    ' True and "BlackOnly" otherwise. Only a disallowed scan gives "Off".
                    If (source.ColorSend.IsSend) Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                ''EnableCopy2
                If (source.FunctionLimit.IsEnableCopy) Then
                    ' Copy uses the same ColorPrint and BwPrint flags as print. So whenever both
                    ' IsEnablePrint and IsEnableCopy are True, EnableCopy2 equals EnablePrint2.
                    .EnableCopy2 = "Off"
                    If (source.ColorPrint.IsPrint) Then
                        .EnableCopy2 = "All"
                    ElseIf (source.BwPrint.IsPrint) Then
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                ''EnableFaxSend2
                If (source.FunctionLimit.IsEnableFaxSend) Then
                    ' Fax follows the same rule as scan, gated by IsEnableFaxSend. Example: fax
                    ' allowed with IsSend False gives "BlackOnly".
                    If (source.ColorSend.IsSend) Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If
            End With
            ''ColorSend 
            With .ColorSend
                ' IsSend is copied as it is, separately from the levels derived from it above.
                .IsSend = source.ColorSend.IsSend
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' TypeCounter変換します。
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V511s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V5211.Device.UserAuth.Parameter.CTypeCounter) As V5211.Device.UserAuth.Parameter.CTypeCounter
        ' Copies the counter type and count. A new object is made only when dest is Nothing, and
        ' source must not be Nothing.
        If dest Is Nothing Then
            dest = New V5211.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            ''CounterType 
            .CounterType = source.CounterType
            ''Count 
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' SizeCounter変換します。
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V511s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V5211.Device.UserAuth.Parameter.CSizeCounter) As V5211.Device.UserAuth.Parameter.CSizeCounter
        ' Copies the size code and count. A new object is made only when dest is Nothing, and
        ' source must not be Nothing.
        If dest Is Nothing Then
            dest = New V5211.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            ''SizeCode 
            .SizeCode = source.SizeCode
            ''Count 
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
