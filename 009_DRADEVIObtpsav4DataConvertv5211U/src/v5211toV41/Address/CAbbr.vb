Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV41.Common

Namespace v5211toV41.Address

    ''' <summary>CAbbrデータ変換クラス</summary>
    Public Class CAbbr

        ''' <summary>
        '''  CAbbrCollection生成
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV41.Device.Address.CAbbrCollection

            ' The result holds only entries that pass the send-mode filter, in source order. An
            ' empty source, or one whose entries all fail the filter, gives an empty collection
            ' rather than Nothing.
            Dim dest As New DataObjectV41.Device.Address.CAbbrCollection()

            '初期化・登録
            For Each item As DataObjectV5211.Device.Address.CAbbr In sourceList
                ' Nothing is passed as dest so ConvertItem creates a new v4.1 object. Entries
                ' whose send mode is NotRegistered, None or SipFax are dropped, so the result can
                ' be shorter than the source and positions need not line up.
                If IsEnableSendMode(item) Then dest.Add(ConvertItem(item, Nothing))
            Next

            Return dest

        End Function

        ''' <summary>
        '''  Collectionの移送（編集系操作）
        ''' </summary>
        ''' <param name="sourceList">移送元ListCollection</param>
        ''' <param name="destList">移送先ListCollection</param>
        ''' <param name="intStartIndex">移送先の移送開始位置</param>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV41.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' When intStartIndex is past destList.Count - 1, nothing is searched or
            ' overwritten and 0 is returned.
            Dim intIndex As Integer
            ' Holds the destination indexes that may be overwritten, grown one element at a time.
            ' It stays Nothing when no slot qualifies, and intNum guards every read of it.
            Dim arySearchList As Integer() = Nothing
            Dim intNum As Integer = 0
            ' intNum counts the slots found. intNewCount counts the slots filled and is also the
            ' next slot to use, so it becomes the return value.
            Dim intNewCount As Integer = 0

            '>>新規・置換コピーさせるID検索
            If intStartIndex <= destList.Count - 1 Then

                'SearchList作成
                For intIndex = intStartIndex To destList.Count - 1
                    ' Only destination entries flagged Appended or Registered become overwrite
                    ' targets, and entries with any other flag are left as they are. Example: with
                    ' five entries, intStartIndex 2, Appended at 2, another flag at 3 and
                    ' Registered at 4, the list becomes {2, 4} and intNum is 2.
                    Select Case destList(intIndex).EditFlag

                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' ReDim Preserve keeps the earlier indexes while adding one, so the
                            ' list stays in ascending index order.
                            ReDim Preserve arySearchList(intNum)
                            arySearchList(intNum) = intIndex
                            intNum += 1

                    End Select
                Next

                If intNum > 0 Then

                    ' Source entries are taken in collection order and fill the slots in that
                    ' order. Once the slots found run out, the remaining qualifying entries are
                    ' not moved.
                    For Each item As DataObjectV5211.Device.Address.CAbbr In sourceList
                        '一致する番号が見つかった場合は上書きする
                        Select Case item.EditFlag

                            ' Only source entries flagged Registered or Modified are moved.
                            ' Entries with any other flag fall to Case Else and do not use up a
                            ' slot.
                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' The same send-mode filter as CreateCollection applies, and a
                                ' filtered-out entry uses no slot. Continuing the example: A
                                ' (Registered, passing mode) goes to index 2, B (Modified, SipFax)
                                ' is skipped, C (Modified, passing) goes to index 4, then D finds
                                ' intNewCount equal to intNum, the loop ends and 2 is returned.
                                If IsEnableSendMode(item) Then
                                    ' This check comes before the conversion so arySearchList is
                                    ' never read past its last element.
                                    If intNewCount >= intNum Then Exit For
                                    ' The existing destination object is passed, so ConvertItem
                                    ' overwrites it in place instead of creating a new one. Fields
                                    ' ConvertItem does not assign keep that entry's previous
                                    ' values, and its EditFlag is replaced by the mapped source
                                    ' flag.
                                    Call ConvertItem(item, destList(arySearchList(intNewCount)))
                                    intNewCount += 1
                                End If

                            Case Else
                        End Select
                    Next
                End If
            End If

            ' The number of destination entries overwritten, from 0 up to the number of qualifying
            ' slots.
            Return intNewCount

        End Function

        ''' <summary>
        ''' 通信先可否振り分け
        ''' </summary>
        ''' <param name="source">通信先(v5.2.1.1)</param>
        ''' <returns>
        ''' True:通信先(v4.1)に格納する
        ''' False:通信先(v4.1)に格納しない
        ''' </returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV5211.Device.Address.CAbbr) As Boolean

            ' The send mode is read once and decides whether the entry is carried into v4.1.
            ' NotRegistered, None and SipFax are the only excluded values, and every other mode
            ' passes.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV5211.Device.Common.CEnumDefine.SendModeType.None, _
                     DataObjectV5211.Device.Common.CEnumDefine.SendModeType.SipFax
                    Return False
                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' 変換処理：CAbbr
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換後データ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV41.Device.Address.CAbbr) As DataObjectV41.Device.Address.CAbbr

            ' With dest as Nothing, a new object is created and returned. With an existing object,
            ' it is filled in place and the same reference is returned. Because dest is ByRef, the
            ' caller's variable points at the result in both cases.
            If dest Is Nothing Then dest = New DataObjectV41.Device.Address.CAbbr()

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                '↓新規追加項目
                .EnableCommunicationSetting = source.EnableCommunicationSetting                        'Ver.4.0.2.1:登録宛先の詳細設定で追加
                ' The licence reference is not taken from the source. A new object set to defaults
                ' is created each time, which also replaces whatever licence reference an
                ' overwritten destination held.
                .ReferLicence = New DataObjectV41.Device.Address.Parameter.CReferLicence() 'ライセンスはデフォルト値セット
                .ReferLicence.SetDefault() 'ライセンスはデフォルト値セット

                'SendAddress
                With .SendConfiguration
                    ' The send configuration is copied member by member into dest's existing
                    ' nested objects, so those nested objects must already exist. Only the listed
                    ' members change.
                    .SendGroup = source.SendConfiguration.SendGroup

                    'NotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    'BodyMapping
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With


                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    'AddressInfo
                    With .AddressInfo

                        ' Every mode block below is copied whatever SendMode holds, so settings
                        ' for unused modes travel along too, including the SipFax block.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        'EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        'FtpServerMode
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

                        'SmbMode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        'BoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        'FaxMode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        'IfaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        'SipFaxMode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        'IPAddressFaxMode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        'WebDavMode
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
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With 'AddressInfo

                End With 'SendAddress

                'FAXMode
                With .FaxConfiguration
                    'ModelInfo
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    With .FaxCommonMode
                        ' Fax settings follow the same in-place copy into dest's existing nested
                        ' objects. The network fax model is copied on its own just before this
                        ' block.
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            '↓ver.5.0 Line3/Line4削除
                            If source.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line3") OrElse source.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line4") Then
                                ' Only the source values Line3 and Line4 are mapped, both to None.
                                ' For any other source value this statement is skipped, and the
                                ' destination CommLine keeps whatever the destination object
                                ' already held.
                                .CommLine = "None"
                            End If
                            '↑ver.5.0 Line3/Line4削除
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF 'ver.5.0 ECM OFF対応
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF 'ver.5.0 V.34 Modem OFF対応

                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With

                    'FaxSendMode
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

                    End With 'faxsendmode

                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            '↓change ver.2.0 任意解像度反映
                            With .ResolutionCapability
                                ' The source resolution flags arrive as strings, and ChengeBoolean
                                ' turns them into Boolean values; an empty string becomes False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            '↑change ver.2.0 任意解像度反映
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
                    End With '.fax.ifaxmode

                End With 'fax

                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With 'dest

            Return dest

        End Function

        ''' <summary>
        ''' IFAX解像度変換（bool変換）
        ''' </summary>
        ''' <param name="strParam">変換元文字列</param>
        ''' <returns>変換後bool値</returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic the = comparison treats Nothing as equal to an empty string, so a
            ' Nothing input also returns False instead of reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts True or False in any letter case, and numeric text where 0 gives
                ' False and any other number gives True. Text it cannot read raises
                ' InvalidCastException, which is not caught here.
                Return CBool(strParam)
            End If

        End Function

        ''' <summary>
        ''' データコンテナ変換処理(DataContainer→DataObject)
        ''' </summary>
        ''' <param name="sourceList">変換元データコンテナ</param>
        ''' <returns>変換データオブジェクトList</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV41.Device.Address.CAbbrCollection

            'Create Result
            Dim dest As New DataObjectV41.Device.Address.CAbbrCollection()

            '変換処理
            For Each item As DataObjectV5211.Device.Address.CAbbr In sourceList
                ' Each entry is converted without the send-mode filter used by CreateCollection,
                ' so the result has the same count and order as the source.
                dest.Add(Convert(item))
            Next

            Return dest

        End Function


        ''' <summary>
        ''' データコンテナ変換処理(DataContainer→DataObject)
        ''' </summary>
        ''' <param name="source">変換元データコンテナ</param>
        ''' <returns>変換データオブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CAbbr) As DataObjectV41.Device.Address.CAbbr

            'Create Result
            Dim dest As New DataObjectV41.Device.Address.CAbbr()

            'Set Default Value
            dest.SetDefault(True)

            '変換処理
            Call CTransferByReflection.Transfer(source, CType(dest, Object))

            'EditFlag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            ' SetDefault(True) ran before the reflection transfer, so the transfer writes over a
            ' fully defaulted object. The edit flag was mapped afterwards, so the mapped value is
            ' what the caller receives. No send-mode check is made here either.
            Return dest

        End Function

    End Class 'Class CAbbr

End Namespace
