' Converts address-book entries from the V512s data objects into V66 objects, either as a new
' collection or by writing into entries of an existing V66 collection. CreateCollection and
' MoveCollection both filter source entries through IsEnableSendMode and pass each remaining entry
' to ConvertItem. ConvertItem copies the fields by hand, fixes the reference-licence settings,
' reconciles the V34 and ECM fax flags, and turns string resolution flags into Booleans through
' ChengeBoolean. Convert keeps every entry and instead copies fields by reflection onto a
' defaulted V66 object. Every path ends by mapping the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V512stoV66.Common
Namespace V512stoV66.Address
    ''' <summary>
    '''V51Sの内部データフォーマットの<see cref="DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr">アドレス帳</see>からV66形式への変換を行うためのクラスです。  
    ''' </summary> 
    Public Class CAbbr

        '2018/05/29 コレクションにあるデータが全コンテナではなく
        '一部のコンテナに属していた場合, 
        'その情報域に変更を加えた場合, (本処理ではない)
        'コレクション内の全コンテナに設定しなくてはならない.


        ''' <summary>
        ''' 設定するインスタンスの生成を行います。
        ''' </summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <returns> (成功時)変換後のデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection

            '変換後のコレクションデータのインスタンス生成
            Dim dblList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection()

            ' 機能設定アドレスは除く
            For Each item As DataObjectV512s.Device.Address.CAbbr In sourceList
                ' Entries for which IsEnableSendMode returns False, meaning those whose send mode
                ' is NotRegistered, are left out. The result can therefore hold fewer entries than
                ' sourceList, and its positions need not match the source positions.
                If IsEnableSendMode(item) Then
                    ' Passing Nothing makes ConvertItem build a new V66 entry; the returned
                    ' object, not the argument, is what gets added.
                    dblList.Add(ConvertItem(item, Nothing))
                End If
            Next

            ' An empty sourceList, or one holding only unregistered entries, yields an empty
            ' collection rather than Nothing.
            Return dblList
        End Function


        ''' <summary>
        '''既に生成されたインスタンスにデータをコピーします。
        ''' </summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <param name="destList">設定するコレクション</param>
        ''' <param name="intStartIndex">操作開始位置</param>
        ''' <returns>操作位置終了数  Return = 操作開始位置+処理数</returns>
        ''' <remarks></remarks>
        ''' <history> 
        '''  2017/09/25 Version 1.5 Convert Version-up from ver.51Sn to ver.66.
        ''' </history>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Overwrites existing destination entries in place. It first collects the indexes of
            ' destList entries at or after intStartIndex whose edit flag is Appended or Modified,
            ' then converts sendable Appended or Modified source entries into those slots one by
            ' one in order. Example: with intStartIndex 2 and destination flags Appended at 2,
            ' another flag at 3 and Modified at 4, the slots are 2 and 4. Source entries Modified,
            ' Appended-but-NotRegistered, Appended and Modified then fill slot 2, are skipped,
            ' fill slot 4, and stop because no slot is left, and 2 is returned.
            Dim i As Integer
            Dim dblCount As Integer

            ' Holds the destination indexes chosen for overwriting, in ascending order; it stays
            ' Nothing when no slot qualifies, and dblCount is its length.
            Dim arrOpCount() As Integer = Nothing
            dblCount = 0

            ' Counts the source entries converted so far; it also indexes the next unfilled slot
            ' in arrOpCount and is the return value.
            Dim dataIdx As Integer = 0
            With destList
                ' When intStartIndex is past the last index, which includes an empty destList,
                ' nothing is touched and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1

                        ' Appended and Modified fall through the empty Case branches so the slot
                        ' is recorded; any other flag skips the slot, so unchanged destination
                        ' entries are never overwritten.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select

                        ' The array grows by one element per qualifying slot and keeps the indexes
                        ' already stored.
                        ReDim Preserve arrOpCount(dblCount)
                        arrOpCount(dblCount) = i
                        dblCount += 1
                    Next

                    If dblCount > 0 Then

                        ' Source entries with other edit flags are ignored, so the number of
                        ' entries written is at most the smaller of the slot count and the number
                        ' of sendable Appended or Modified source entries.
                        For Each source As DataObjectV512s.Device.Address.CAbbr In sourceList
                            Select Case source.EditFlag
                                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified

                                    If IsEnableSendMode(source) Then
                                        ' Ends the walk once every collected slot has been filled;
                                        ' the remaining source entries are not converted.
                                        If dataIdx >= dblCount Then Exit For
                                        ' The existing destination object is passed, so
                                        ' ConvertItem writes into it instead of creating a new
                                        ' one, and its EditFlag is replaced by the value mapped
                                        ' from the source.
                                        ConvertItem(source, .Item(arrOpCount(dataIdx)))
                                        dataIdx = dataIdx + 1
                                    End If

                            End Select

                        Next


                    End If
                End If
            End With


            ' The result is the count of destination entries written; intStartIndex is not added
            ' to it.
            Return dataIdx
        End Function

        ''' <summary>
        ''' このソースアドレスがV66で有効なアドレスかを返します
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV512s.Device.Address.CAbbr) As Boolean
            ' Only a NotRegistered send mode gives False; every other value reaches the final
            ' Return True. CreateCollection and MoveCollection both rely on this to drop such
            ' entries.
            Select Case source.WhatIsMySendMode
                Case DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else

            End Select

            Return True

        End Function


        ''' <summary>
        ''' アドレス帳の情報の変換処理を実行します（単体）
        ''' </summary>
        ''' <param name="source">変換元のアドレス帳の情報</param>
        ''' <param name="dest">設定する情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history> 
        '''  2017/09/25 Version 1.5 Convert Version-up from ver.51Sn to ver.66.
        ''' </history>
        Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.Address.CAbbr,
                                 ByRef dest As DataObjectV66.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr

            ' When dest is Nothing, a new V66 entry is created and, because dest is ByRef, the
            ' caller's variable is set to it too; otherwise the given object is filled in place
            ' and also returned.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.Address.CAbbr()
            End If

            ' Fields are copied one by one. The nested With blocks write into the sub-objects dest
            ' already holds, and only ReferLicence is replaced with a new object.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' 2018/12/19 08.50時点では、ほぼすべてのケースが
                ' 0: Level固定となっている
                .ReferLicence = New DataObjectV66.Device.Address.Parameter.CReferLicence
                ' Whatever the source holds, the use mode becomes "Level" and the group number
                ' becomes "0"; only ReferPossibleLevel is taken from the source.
                .ReferLicence.UseReferLicence = "Level"  '固定
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"  ' 固定

                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With

                    End With

                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    With .AddressInfo
                        ' SendMode and every mode-specific block below are copied together
                        ' whichever send mode is set, so settings for modes not in use carry over
                        ' as well.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With

                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' These AbbrNo and GroupAbbrNo values belong to AddressInfo and are
                        ' separate from the entry's own AbbrNo copied at the top.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With

                End With

                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        ' When the source turns off both ECM and the V34 modem, the V34 flag is
                        ' set back to False so that only ECM stays off. For example, source
                        ' IsEcmOFF True and IsV34ModemOFF True gives dest IsEcmOFF True and
                        ' IsV34ModemOFF False; any other combination is copied as it is.
                        If .IsV34ModemOFF AndAlso .IsEcmOFF Then
                            .IsV34ModemOFF = False 'ECMにそろえる
                        End If

                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            '----------------------------------------------
                            ' V50Sの形式から boolean -> string に変わっている点 注意される
                            '----------------------------------------------
                            With .ResolutionCapability
                                ' The source resolution flags are strings. ChengeBoolean maps
                                ' empty text to False and otherwise uses CBool, so text that CBool
                                ' cannot parse raises InvalidCastException here.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            '----------------------------------------------

                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With

                        End With
                    End With
                End With

                ' This runs last, so the V66 edit flag is always the one mapped from the source,
                ' including when an existing dest is being filled.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' The returned object is the same one dest refers to, so callers may use either the
            ' ByRef argument or the result.
            Return dest

        End Function

        '----------------------------------------------
        ' V50Sの形式から boolean -> string に変わっている点 注意される
        '----------------------------------------------
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string gives False, and so does Nothing, because VB string comparison
            ' treats Nothing as empty. Other text goes through CBool, which accepts "True" or
            ' "False" in any letter case as well as numeric text, where "0" gives False and other
            ' numbers give True.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function


        ''' <summary>
        ''' 変換処理を行いその結果を返します（一覧）
        ''' </summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <returns>変換結果（一覧）</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''  2017/09/25 Version 1.5 Convert Version-up from ver.51Sn to ver.66.
        '''  2018/02/20 Version 1.7 Fixed Sheet-NoA025 for Profile data V6.6 bugs.
        '''  </history>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, every source entry is converted, including NotRegistered
            ' ones, and the source order is kept.
            Dim dblList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection()

            'コレクション要素のコピー
            For Each item As DataObjectV512s.Device.Address.CAbbr In sourceList
                dblList.Add(Convert(item))
            Next

            Return dblList

        End Function


        ''' <summary>
        ''' 変換処理を行いその結果を返します（単体）
        ''' </summary>
        ''' <param name="source">変換元のアドレス帳の情報</param>
        ''' <returns>変換後のアドレス帳の情報</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''  2017/09/25 Version 1.5 Convert Version-up from ver.51Sn to ver.66.
        '''  2018/02/20 Version 1.7 Fixed Sheet-NoA025 for Profile data V6.6 bugs.
        ''' </history>
        Public Shared Function Convert(ByVal source As DataObjectV512s.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr
            ' SetDefault(True) fills the new entry with its default values first, so any member
            ' the reflection copy leaves alone keeps its default.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr()
            dest.SetDefault(True)

            'コレクション要素のインスタンスコピー
            Dim objDest As Object = dest
            ' The copy here is done by CTransferByReflection.Transfer, not by ConvertItem, so the
            ' ReferLicence fixing, the V34 and ECM adjustment and ChengeBoolean are not called on
            ' this path.
            CTransferByReflection.Transfer(source, objDest)

            'コレクション要素の変換
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            ' The edit flag was assigned after the reflection copy, so the returned entry carries
            ' the value mapped by GetEditFlag rather than any copied one.
            Return dest

        End Function

    End Class
End Namespace
