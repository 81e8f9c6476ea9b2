' Converts address-book data from the V71 object model to the V60 object model, covering
' abbreviated-dial entries, group entries and program keys. CAbbr has two paths for entries: a
' field-by-field copy in ConvertItem, used by CreateCollection and MoveCollection, and a
' reflection-based copy in Convert. CreateCollection builds new V60 entries, while MoveCollection
' writes converted entries over existing V60 slots that are flagged as appended or modified.
' CGroupAbbr copies fields by hand and CProgramKey uses the reflection copy. Every conversion ends
' by mapping the edit flag through CCommon.GetEditFlag.
Namespace V71toV60.Address

''' <summary>
''' Abbreviated-dial conversion; both collection builders skip source entries whose send mode is
''' NotRegistered, while the Convert overloads keep every entry.
''' </summary>
Public Class CAbbr

#Region "Function"

    ''' <summary>
    '''   リストを作成する関連付操作を行わない、データ変換のみ
    ''' </summary>
    Public Shared Function CreateCollection( _
          ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection _
          ) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection

        ' Each element becomes a brand-new V60 object because ConvertItem receives Nothing; an
        ' empty source yields an empty list, and source order is kept.
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection

        For Each value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr In sourceList

            ' IsEnableSendMode is False only for SendModeType.NotRegistered, so just those entries
            ' are dropped.
            If IsEnableSendMode(value) Then
                ' 送信先のセンドモードの情報が 暗号種別FTP/SMB、(ダウンロード種別、暗号種別FTP/SMB)だった場合リストに追加しない

                destList.Add(ConvertItem(value, Nothing))
            End If

        Next

        Return destList

    End Function

    ''' <summary>
    '''   V71.Abbr を V60/51 へ変換しソース上の関連付けを行なった V60.Abbr オブジェクトを作成する。
    ''' </summary>
    Public Shared Function MoveCollection( _
          ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection, _
          ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection, _
          ByVal intStartIndex As Integer _
          ) As Integer

        Dim i As Integer
        ' Holds destList indexes in the order found; it stays Nothing until the first match and
        ' grows by one slot per match.
        Dim arrBackup() As Integer = Nothing
        ' intCounter is both the cursor into arrBackup and the value returned, i.e. how many slots
        ' were overwritten.
        Dim intBackupCount As Integer = 0, intCounter As Integer = 0

        ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
        If intStartIndex < destList.Count Then
            '事前のデータ変換を必要とするコピーを格納
            For i = intStartIndex To destList.Count - 1
                ' [ 操作種別 ]　と　[ 処理区分 ] により事前退避範囲を選択
                Select Case destList(i).EditFlag
                    ' Only Appended or Modified slots are targets; slots with any other flag are
                    ' left untouched.
                    Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified

                        ' Preserve keeps earlier indexes while the array grows to intBackupCount +
                        ' 1 elements.
                        ReDim Preserve arrBackup(intBackupCount)
                        arrBackup(intBackupCount) = i
                        intBackupCount += 1

                End Select
            Next

            ' With no target slot the source list is never read and 0 is returned.
            If intBackupCount > 0 Then
                '事前データ変換済みコピー中から該当項目を検索して、ソース上の関連付けを開始する
                For Each value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr In sourceList

                    ' Only source entries flagged Registered or Deleted are used, taken in source
                    ' order.
                    Select Case value.EditFlag

                        Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                             DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted

                            If IsEnableSendMode(value) Then
                                ' 送信先のセンドモードの情報が 暗号種別FTP/SMB、(ダウンロード種別、暗号種別FTP/SMB)だった場合リストに追加しない
                                If intCounter >= intBackupCount Then Exit For
                                ' Because the slot object is not Nothing, ConvertItem overwrites
                                ' its fields instead of creating a new one. Example: destList has
                                ' 5 items, intStartIndex is 2, and the flags at 2, 3 and 4 are
                                ' Appended, Registered and Modified, so arrBackup = {2, 4}; the
                                ' first two qualifying source entries fill slots 2 and 4, and the
                                ' loop then exits with intCounter = 2.
                                ConvertItem(value, destList(arrBackup(intCounter)))
                                intCounter += 1
                            End If

                    End Select
                Next
            End If
        End If

        ' When the source runs out of qualifying entries first, the result is below intBackupCount
        ' and the remaining target slots keep their previous contents.
        Return intCounter

    End Function

    ''' <summary>
    ''' Gatekeeper shared by CreateCollection and MoveCollection; every send mode other than
    ''' NotRegistered counts as enabled.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr) As Boolean

        Select Case source.WhatIsMySendMode

            Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered

                ' 送信先のセンドモードの情報が 暗号種別FTP/SMB、(ダウンロード種別、暗号種別FTP/SMB)だった場合リストに追加しない
                Return False

            Case Else
                Return True

        End Select
    End Function

    ''' <summary>
    ''' Field-by-field copy from V71 to V60. A Nothing dest is replaced by a new object, and through
    ''' ByRef the caller's variable then refers to it; otherwise the given object is filled in
    ''' place, and the same object is also returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr, _
                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr _
            ) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr

        ' All nested objects reached below, such as SendConfiguration, AddressInfo and
        ' FaxConfiguration, must be non-Nothing on both dest and source, or a
        ' NullReferenceException is raised part-way through.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' V60以降にて Level 固定の為 258hV51.NG_eMale_002
            .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CReferLicence
            ' A fresh ReferLicence discards whatever dest held, and only the level comes from the
            ' source. For example, a source with UseReferLicence "Group" and ReferGroupNo "3"
            ' still ends up as "Level" with group "0".
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' Only the members listed here are written; any other member of an existing dest keeps
            ' its old value.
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

                    ' The send mode and every per-mode block are copied regardless of which mode
                    ' is active, so unused blocks carry over as well.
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
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With

                    ' These two numbers are copied unchanged, so any references they hold still
                    ' point at V71 numbering.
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

                ' Fax settings are assigned member by member, and nothing is converted except the
                ' resolution flags below.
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
                            ' On the V71 side these resolution values are strings and on the V60
                            ' side they are Booleans, so each goes through ChengeBoolean. An empty
                            ' string becomes False.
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
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With

                    End With
                End With
            End With

            ' The edit flag is set last, after all data fields, and is mapped through
            ' CCommon.GetEditFlag instead of being copied directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Both "" and Nothing compare equal to "" in Visual Basic, so both give False. Any other text
    ''' goes through CType, which accepts "True"/"False" in any case and numeric text, with non-zero
    ''' meaning True; for example "1" gives True and "0" gives False. Any other text throws
    ''' InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return CType(strParam, Boolean)
        End If
    End Function

    ''' <summary>
    ''' Unlike CreateCollection, this overload applies no send-mode filter, so the output has
    ''' exactly as many items as the input, in the same order.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection _
            ) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbrCollection

        For Each value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr In sourceList
            destList.Add(Convert(value))
        Next

        Return destList

    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr _
            ) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr

        ' A new object is created for every call; this path never writes into an existing V60
        ' entry.
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr

        ' Defaults are applied before the reflection copy, so any member that Transfer does not
        ' set keeps its default value.
        dest.SetDefault(True)

        ' The target is passed typed as Object, so the V71 source and V60 target types are handled
        ' generically by Transfer.
        CTransferByReflection.Transfer(source, CType(dest, Object))

        ' The edit flag is assigned after Transfer, so whatever value the reflection copy wrote to
        ' EditFlag is replaced by the mapped value.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

#End Region

End Class

''' <summary>
''' Group-entry conversion: one V60 group per V71 group, copied by hand after defaults are applied.
''' </summary>
Public Class CGroupAbbr

#Region "Function"

    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CGroupAbbrCollection _
            ) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbrCollection

        ' Every source group is converted; there is no filtering, and order is preserved.
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbrCollection

        For Each value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(value))
        Next

        Return destList

    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CGroupAbbr _
            ) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbr

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbr

        ' SetDefault runs first, so V60 members that are not assigned below keep their default
        ' values.
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        ' A new list replaces the defaulted one, and the member numbers are appended as strings in
        ' source order, duplicates included.
        dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter.CAbbrNoList
        For Each value As String In source.AbbrNoList
            dest.AbbrNoList.Add(value)
        Next

        dest.Model = source.Model
        ' Unlike CAbbr.ConvertItem, all three licence fields are copied as they are, with no fixed
        ' "Level" and no forced group "0".
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        ' As with the other converters, the edit flag goes through GetEditFlag and is the last
        ' member set.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function
    
#End Region

End Class

''' <summary>
''' Program-key conversion, using the same defaults-then-reflection pattern as CAbbr.Convert.
''' </summary>
Public Class CProgramKey

#Region "Function"

    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKeyCollection _
            ) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKeyCollection

        ' Every source key is converted in order, and an empty source gives an empty collection.
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKeyCollection

        For Each value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(value))
        Next

        Return destList

    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKey _
            ) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKey

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKey

        ' Defaults come first so that members Transfer skips still hold valid V60 values.
        dest.SetDefault(True)

        ' The reflection copy fills whatever members Transfer maps between the two types, and the
        ' EditFlag assignment that follows replaces anything it set for that member.
        CTransferByReflection.Transfer(source, CType(dest, Object))

        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function
    
#End Region

End Class

End Namespace
