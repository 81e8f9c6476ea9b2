' Converts address book data from the DataObjectV422 types to the DataObjectV55 types for three
' kinds of entry: abbreviated addresses (CAbbr), group entries (CGroupAbbr) and program keys
' (CProgramKey). Each class has a collection-level function that walks the source list and a
' per-item function. The per-item function either copies properties field by field or sets
' defaults on a new object and then calls CTransferByReflection.Transfer. Every per-item path maps
' the edit flag last, through Common.CCommon.GetEditFlag. For CAbbr, CreateCollection drops
' entries whose send mode is NotRegistered, and MoveCollection writes converted entries into slots
' of an existing V55 list that are flagged Deleted instead of appending new ones.
Option Explicit On
Option Strict On

Namespace V422toV55.Address

''' <summary>
''' CAbbr 他付属クラスの定義
''' </summary>
''' <remarks>
''' </remarks>
Public Class CAbbr
    ''' <summary>
    ''' 新アーキテクチャーのクラスコレクションから従来のコレクションへの変換処理を行います
    ''' </summary>
    ''' <param name="sourceList">変換元データ</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV422.Device.Address.CAbbrCollection) As DataObjectV55.Device.Address.CAbbrCollection
        ' A new list is built each time. Entries that fail IsEnableSendMode are left out, so the
        ' result can be shorter than sourceList. An empty source gives an empty list.
        Dim list As New DataObjectV55.Device.Address.CAbbrCollection
        For Each source As DataObjectV422.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(source) = True Then
                ' Passing Nothing makes ConvertItem create a fresh V55 item, which is then added
                ' in source order.
                list.Add(ConvertItem(source, Nothing))
            End If
        Next
        Return list
    End Function

    ''' <summary>
    ''' Abbrオブジェクトをコレクションへ移動します。
    ''' </summary>
    ''' <param name="sourceList">移動元コレクション</param>
    ''' <param name="destList">移動先コレクション</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>移動したデータの件数を返します。</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV422.Device.Address.CAbbrCollection, ByRef destList As DataObjectV55.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' i scans destList. intDestIndexs collects the positions that may be overwritten,
        ' intDestIndexCnt counts them, and intMoveDataCnt counts how many of them have been filled
        ' so far.
        Dim i As Integer
        Dim intDestIndexs() As Integer = Nothing
        Dim intDestIndexCnt As Integer = 0
        Dim intMoveDataCnt As Integer = 0

        With destList
            '移動数チェック
            If intStartIndex >= .Count Then
                ' When the start index is at or past the end of destList there are no slots to
                ' scan, so nothing is moved and sourceList is never read.
                Return 0
            End If

            '上書き可能データを検索
            For i = intStartIndex To (.Count - 1)
                ' Only slots from intStartIndex onward are considered, and a slot is reusable only
                ' if its V55 edit flag is Deleted.
                Select Case .Item(i).EditFlag
                    'Delete
                    Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                        ' The array grows by one element per matching slot, and Preserve keeps the
                        ' indexes already stored. For example, with intStartIndex 0 and slots 2
                        ' and 5 flagged Deleted, intDestIndexs becomes {2, 5} and intDestIndexCnt
                        ' becomes 2.
                        ReDim Preserve intDestIndexs(intDestIndexCnt)
                        intDestIndexs(intDestIndexCnt) = i
                        intDestIndexCnt += 1
                    'IsolationDelete
                    Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                        ReDim Preserve intDestIndexs(intDestIndexCnt)
                        intDestIndexs(intDestIndexCnt) = i
                        intDestIndexCnt += 1
                End Select
            Next

            If intDestIndexCnt <= 0 Then
                ' With no reusable slots there is nothing to overwrite, so the function returns
                ' before touching sourceList.
                Return 0
            End If

            '上書き
            For Each source As DataObjectV422.Device.Address.CAbbr In sourceList
                ' Stops once every free slot is filled, and the remaining source items are not
                ' moved. For example, with 2 free slots and 5 eligible source items, the function
                ' returns 2.
                If intMoveDataCnt >= intDestIndexCnt Then
                    Exit For
                End If
                ' Only source items flagged Registered, Appended or Deleted are moved. Items with
                ' any other flag are skipped without using up a slot.
                Select Case source.EditFlag
                    Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                        If IsEnableSendMode(source) = True Then
                            Dim strAbbrNo As String = .Item(intDestIndexs(intMoveDataCnt)).AbbrNo
                            ' The existing destination object is filled in place, so the return
                            ' value of ConvertItem is not needed here.
                            ConvertItem(source, .Item(intDestIndexs(intMoveDataCnt)))
                            .Item(intDestIndexs(intMoveDataCnt)).AbbrNo = strAbbrNo
                            ' The counter advances only when a slot is actually filled, which
                            ' keeps it usable as the index into intDestIndexs for the next slot.
                            intMoveDataCnt += 1
                        End If
                End Select
            Next
        End With

        ' The result is the number of slots overwritten, from 0 up to intDestIndexCnt.
        Return intMoveDataCnt
    End Function

    ''' <summary>
    ''' 有効なSendMode設定がない場合、falseを返す
    ''' </summary>
    ''' <param name="source">判定対象データ</param>
    ''' <returns>チェック結果</returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV422.Device.Address.CAbbr) As Boolean
        '自身のSendMode取得
        Select Case source.WhatIsMySendMode()
            'SendMode不明の場合、false
            Case DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered
                ' A send mode of NotRegistered means the entry has no usable destination, so it is
                ' excluded from conversion.
                Return False
        End Select
        ' Any send mode other than NotRegistered counts as enabled.
        Return True

    End Function

    ''' <summary>
    ''' 新アーキテクチャークラスから過去のクラスへの要素単位での変換処理を行います。
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ。Nothingの場合は新規作成します。</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.Address.CAbbr, ByRef dest As DataObjectV55.Device.Address.CAbbr) As DataObjectV55.Device.Address.CAbbr
        ' Because dest is ByRef, a new object created here is also handed back through the
        ' caller's variable, as well as being returned.
        If dest Is Nothing Then
            dest = New DataObjectV55.Device.Address.CAbbr()
        End If

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            '削除した項目を再設定
            .ReferLicence = New DataObjectV55.Device.Address.Parameter.CReferLicence()
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"


            ' The nested objects used below (SendConfiguration, NotificationMode, AddressInfo and
            ' the rest) are read from dest and not created here. They must already be non-null on
            ' dest, or assigning their properties raises a NullReferenceException.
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
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    ' The SmimeSetting sub-fields are copied one by one, and SmimeData is copied
                    ' alongside them.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With

            With .FaxConfiguration
                ' The fax settings are copied the same way, leaf property by leaf property,
                ' starting with the network fax model.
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
                            ' The timer's hour and minute are copied as separate values, not as a
                            ' single time.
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
                            ' The source resolution flags are strings, while V55 expects booleans,
                            ' so each one goes through ChengeBoolean.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With

                        With .PaperCapability
                            ' The paper width and compression flags below are already booleans on
                            ' both sides and are copied directly.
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
            ' The edit flag is mapped last, after all the data fields, using the shared
            ' V422-to-V55 flag mapping.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With
        Return dest
    End Function

    ''' <summary>
    ''' An empty string gives False. Any other value goes through CBool, so "True" or "false" in any
    ''' case, or numeric text such as "0" (False) or "1" (True), converts, while other text throws
    ''' InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        End If
        Return CBool(strParam)
    End Function

    ''' <summary>
    ''' 新アーキテクチャーのクラスコレクションから従来のコレクションへの変換処理を行います
    ''' </summary>
    ''' <param name="sourceList">変換元データ</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV422.Device.Address.CAbbrCollection) As DataObjectV55.Device.Address.CAbbrCollection
        ' Unlike CreateCollection, there is no send-mode filtering here. Every source item
        ' produces one result, in the same order, through the reflection-based Convert.
        Dim list As New DataObjectV55.Device.Address.CAbbrCollection
        For Each source As DataObjectV422.Device.Address.CAbbr In sourceList
            list.Add(Convert(source))
        Next
        Return list
    End Function

    ''' <summary>
    ''' 新アーキテクチャークラスから過去のクラスへの変換処理を行います
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV422.Device.Address.CAbbr) As DataObjectV55.Device.Address.CAbbr
        Dim dest As New DataObjectV55.Device.Address.CAbbr
        ' SetDefault(True) runs before the transfer, so any property that the transfer does not
        ' set keeps its default value.
        dest.SetDefault(True)
        Dim objDest As Object = dest
        CTransferByReflection.Transfer(source, objDest)
        ' Set after the transfer, so the mapped flag replaces whatever value the transfer left in
        ' EditFlag.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest

    End Function
End Class

''' <summary>
''' CGroupAbbr他付属クラスの定義
''' </summary>
''' <remarks>
''' </remarks>
Public Class CGroupAbbr
    ''' <summary>
    ''' 新アーキテクチャーのクラスコレクションから従来のコレクションへの変換処理を行います
    ''' </summary>
    ''' <param name="sourceList">変換元データ</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV422.Device.Address.CGroupAbbrCollection) As DataObjectV55.Device.Address.CGroupAbbrCollection
        ' Each group entry is converted one to one, in source order, with no filtering.
        Dim list As New DataObjectV55.Device.Address.CGroupAbbrCollection
        For Each source As DataObjectV422.Device.Address.CGroupAbbr In sourceList
            list.Add(Convert(source))
        Next
        Return list
    End Function

    ''' <summary>
    ''' 新アーキテクチャークラスから過去のクラスへの変換処理を行います
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV422.Device.Address.CGroupAbbr) As DataObjectV55.Device.Address.CGroupAbbr
        Dim dest As New DataObjectV55.Device.Address.CGroupAbbr
        ' Defaults are applied first, so any property not assigned below keeps its default value.
        dest.SetDefault(True)

        With dest
            .GroupAbbrNo = source.GroupAbbrNo
            .Name = source.Name
            .SendGroup = source.SendGroup


            ' A new CAbbrNoList is created and each number is added in source order, so dest does
            ' not share the source list object.
            .AbbrNoList = New DataObjectV55.Device.Address.Parameter.CAbbrNoList
            Dim no As String
            For Each no In source.AbbrNoList
                .AbbrNoList.Add(no)
            Next

            .Model = source.Model
            ' Here the ReferLicence fields are copied from the source into the object left by
            ' SetDefault, whereas the CAbbr conversion fixes UseReferLicence and ReferGroupNo to
            ' constant values.
            .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' The edit flag is mapped last, as in the other converters.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        End With

        Return dest

    End Function

End Class

''' <summary>
''' CProgramKey他付属クラスの定義
''' </summary>
''' <remarks>
''' </remarks>
Public Class CProgramKey
    ''' <summary>
    ''' 新アーキテクチャーのクラスコレクションから従来のコレクションへの変換処理を行います
    ''' </summary>
    ''' <param name="sourceList">変換元データ</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV422.Device.Address.CProgramKeyCollection) As DataObjectV55.Device.Address.CProgramKeyCollection
        ' Each program key is converted one to one, in source order, with no filtering.
        Dim list As New DataObjectV55.Device.Address.CProgramKeyCollection
        For Each source As DataObjectV422.Device.Address.CProgramKey In sourceList
            list.Add(Convert(source))
        Next
        Return list
    End Function

    ''' <summary>
    ''' 新アーキテクチャークラスから過去のクラスへの変換処理を行います
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV422.Device.Address.CProgramKey) As DataObjectV55.Device.Address.CProgramKey
        Dim objDest As Object
        Dim dest As New DataObjectV55.Device.Address.CProgramKey
        ' Defaults are set before the reflection transfer, so properties that the transfer does
        ' not set keep their default values.
        dest.SetDefault(True)
        objDest = dest
        CTransferByReflection.Transfer(source, objDest)
        ' Set after the transfer so that the mapped flag is the final value.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest

    End Function
End Class
End Namespace
