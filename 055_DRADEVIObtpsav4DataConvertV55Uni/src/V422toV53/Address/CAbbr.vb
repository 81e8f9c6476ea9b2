' Converts address-book abbreviation entries from the V422 data objects to the V53 ones, either as
' a new collection or by rewriting chosen slots of an existing V53 collection. CreateCollection
' and MoveCollection pass source entries through IsEnableSendMode and copy the ones that pass
' member by member with ConvertItem, which uses ChengeBoolean for the string-valued resolution
' flags. The two Convert overloads instead copy every entry by reflection after setting defaults.
' All members are Shared and keep no state, so they can be called in any order, and every path
' ends by mapping the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V422toV53.Common

Namespace V422toV53.Address
Public Class CAbbr

    ''' <summary>
    ''' New_Add_Resource_Sync_FaxSet 2011.01.19
    ''' Fax送信 FaxConfiguration項目が追加されデータの変換が必要
    ''' データの項目に対して初期設定を行っているので一括変換ができないため
    ''' 項目ごとの変換に修正
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
        ' The result starts empty, so an empty source list, or one whose entries all fail the
        ' send-mode check, gives an empty collection rather than Nothing.
        Dim itemList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection

        For Each item As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(item) = True Then
                ' Passing Nothing makes ConvertItem build a new V53 entry. Entries are added in
                ' source order, so once any entry is skipped, output position i no longer matches
                ' source position i.
                itemList.Add(CAbbr.ConvertItem(item, Nothing))
            End If
        Next
        Return itemList
    End Function

    ''' <summary>
    ''' 変換先リストに既存のリスト内容を書き換える
    ''' Fax項目が追加されたのでリストインスタンスは削除し項目変換を行う
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection _
                                          , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection _
                                          , ByVal intStartIndex As Integer) As Integer
        ' destEditList starts as Nothing and grows by one element for each matching slot. intEdit
        ' counts those slots, and delSet counts the slots already rewritten and becomes the return
        ' value.
        Dim i As Integer
        Dim destEditList() As Integer = Nothing
        Dim intEdit As Integer = 0
        Dim delSet As Integer = 0

        ' Nothing is rewritten and 0 is returned unless intStartIndex is at or below the last
        ' index of destList.
        If intStartIndex <= destList.Count - 1 Then
            '編集された箇所のインデックスを取得
            For i = intStartIndex To destList.Count - 1
                ' Slots are collected in ascending index order. Only edit flags cast from the
                ' values 2 and 4 qualify; every other slot in the range is left untouched.
                Select Case destList.Item(i).EditFlag
                    Case CType(2, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag), _
                    CType(4, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
                        ' ReDim Preserve keeps the indices already stored while adding one more.
                        ' With destList.Count 5, intStartIndex 2 and matches at indices 2 and 4,
                        ' the array ends as {2, 4} and intEdit is 2.
                        ReDim Preserve destEditList(intEdit)
                        destEditList(intEdit) = i
                        intEdit = intEdit + 1
                End Select
            Next

            ' If no slot qualified, the source is never scanned and 0 is returned.
            If intEdit > 0 Then
                ' Qualifying source entries fill the collected slots in order. With slots {2, 4}
                ' and three qualifying source entries, the first two overwrite indices 2 and 4,
                ' the third hits the Exit For, and 2 is returned.
                For Each item As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr In sourceList
                    Select Case item.EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, _
                        DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                        DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                            If IsEnableSendMode(item) = True Then
                                ' Qualifying source items beyond the collected slots are not
                                ' written.
                                If delSet >= intEdit Then Exit For
                                ' ConvertItem overwrites AbbrNo with the source's number, so the
                                ' slot's own number is saved here and put back after the
                                ' conversion; the rewritten entry keeps the number of its place in
                                ' destList.
                                Dim strAbbrNo As String = destList.Item(destEditList(delSet)).AbbrNo
                                ' The existing slot object is passed in, so it is not Nothing and
                                ' ConvertItem fills it in place instead of creating a new entry.
                                ConvertItem(item, destList.Item(destEditList(delSet)))
                                ' Only the entry-level AbbrNo is restored;
                                ' SendConfiguration.AddressInfo.AbbrNo keeps the value copied from
                                ' the source.
                                destList.Item(destEditList(delSet)).AbbrNo = strAbbrNo
                                delSet = delSet + 1
                            End If
                    End Select
                Next
            End If
        End If
        ' Returns the number of slots actually rewritten, which is at most the number of
        ' qualifying slots and is 0 whenever the start index is past the end.
        Return delSet
    End Function

    ''' <summary>
    ''' 送信設定の無効な項目抽出  intSendMode:4/11/12
    ''' </summary>
    ''' <param name="source">変換元の値</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr) As Boolean
        ' Returns False only when the send mode equals NotRegistered; every other value, including
        ' values not named here, counts as enabled.
        Select Case source.WhatIsMySendMode
            Case DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Convert Process
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr _
                                       , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

        ' An existing dest is filled in place. For Nothing, a new V53 entry is created, and
        ' because dest is ByRef the caller's variable then refers to it as well.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            '参照ライセンス
            .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter.CReferLicence
            ' ReferLicence is replaced by a new object on every call, so none of dest's earlier
            ' licence values survive. Only ReferPossibleLevel comes from the source;
            ' UseReferLicence is always "Level" and ReferGroupNo is always "0", whatever the
            ' source holds.
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' From here on the nested objects are not created, only their members set, so they
            ' must already exist on dest.
            With .SendConfiguration
                '送信項目
                .SendGroup = source.SendConfiguration.SendGroup
                '通知
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With
                'Email件名
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With

                .TargetAddressType = source.SendConfiguration.TargetAddressType
                '送信
                With .AddressInfo
                    ' SendMode is copied as it is, and every per-mode block below is copied too,
                    ' whichever mode SendMode selects.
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
                        ' The source property is SIPFaxMode and the destination property is
                        ' SipFaxMode; only the casing differs.
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SIPFaxMode.PhoneNumber
                    End With

                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With

                    With .WebDAVMode
                        .Address = source.SendConfiguration.AddressInfo.WebDAVMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDAVMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDAVMode.IsProxy
                        .IsSSL = source.SendConfiguration.AddressInfo.WebDAVMode.IsSSL
                        .Password = source.SendConfiguration.AddressInfo.WebDAVMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDAVMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDAVMode.User
                    End With

                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With

            End With

            '----------------------------------------------
            'Fax項目の追加による項目マージ追加
            '                              2010.11.18
            '----------------------------------------------
            With .FaxConfiguration
                ' FaxConfiguration is copied member by member into the objects dest already holds,
                ' not replaced.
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
                        With .ResolutionCapability
                            ' The V422 resolution values are strings, while V53 stores Booleans.
                            ' ChengeBoolean turns "" into False and parses any other text, so
                            ' "True" becomes True.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With
                        With .PaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With
                        With .Compression
                            ' The source's IsMh, IsMr, IsMmr and IsJbig map to IsMH, IsMR, IsMMR
                            ' and IsJBIG; only the casing differs.
                            .IsMH = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMR = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMMR = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJBIG = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With
                    End With
                End With
            End With

            ' The edit flag is set last, from the V422 flag mapped by CCommon.GetEditFlag.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With

        ' The returned object is the same one left in dest, so callers may use either.
        Return dest
    End Function

    ''' <summary>
    ''' 文字列を論理値型に変換し返却(ControlFlagの時に使用)
    ''' </summary>
    ''' <param name="strParam"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' An empty string gives False, and so does Nothing, because Visual Basic compares Nothing
        ' as equal to "".
        If strParam = "" Then
            Return False
        Else
            ' CType from String accepts "True" or "False" in any case, and numeric text where
            ' non-zero is True and "0" is False. Any other text throws InvalidCastException, which
            ' propagates out of ConvertItem.
            Return CType(strParam, Boolean)
        End If
    End Function

    ''' <summary>
    ''' リストに対して
    ''' </summary>
    ''' <param name="sourceList">変換対象のリスト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
        ' Unlike CreateCollection, no send-mode filter is applied, so every source entry yields
        ' one output entry in the same order.
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
        For Each item As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr In sourceList
            dest.Add(Convert(item))
        Next
        Return dest
    End Function
    ''' <summary>
    ''' 単一のオブジェクトに対して
    ''' </summary>
    ''' <param name="source">変換対象のオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
        Dim dest As New DataObjectV53.Device.Address.CAbbr()
        ' Defaults are set before the transfer, so the reflection copy overwrites the matching
        ' members, and members with no counterpart keep their default values.
        dest.SetDefault(True)
        '同じ名称は、同じ型かつABBR_～の数字以外全て同じだと考えられます
        CTransferByReflection.Transfer(source, CObj(dest))
        ' The edit flag is set after the transfer, so the mapped value replaces whatever the
        ' reflection copy wrote.
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
End Class
End Namespace
