' Converts V53 abbreviated-address entries into V611 entries. The converted entries either go into
' new collections or overwrite chosen slots of an existing V611 collection. CreateCollection and
' MoveCollection both filter source entries through IsEnableSendMode. They then copy each entry
' they keep field by field through ConvertItem, which builds a new destination object or fills an
' existing one. The two Convert overloads keep every entry instead: they fill a defaulted V611
' object through the reflection-based transfer and set only the edit flag by hand. The edit flag
' always passes through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter

Namespace V53toV611.Address
    ''' <summary>
    ''' Holds only shared functions, with no fields, so no state carries over between calls.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' DataObjectV53.CAbbrCollection to DataObjectV611.CAbbrCollection
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection
            ' Entries that IsEnableSendMode rejects are dropped, so the result can be shorter than
            ' sourceList. An empty source gives an empty collection.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem allocate a new V611 entry, which is
                    ' appended in source order.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' ソース側の編集区分が追加、修正であるアイテムのみ移動
        ''' 設定可能数を超える場合は移動しない
        ''' </summary>
        ''' <param name="sourceList">変更前リスト</param>
        ''' <param name="destList">変更後リスト</param>
        ''' <param name="intStartIndex">[IN]SrcListの追加開始インデックス</param>
        ''' <returns>有効データもった移動数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' intMoveIndex lists the destination positions that may be overwritten, and intCount
            ' is its length. intListIndex counts the slots filled so far and becomes the return
            ' value.
            Dim i As Integer
            Dim intCount As Integer = 0
            ' Stays Nothing until a candidate slot is found. The second pass is guarded by
            ' intCount > 0, so the array is never indexed while it is empty.
            Dim intMoveIndex() As Integer = Nothing
            Dim intListIndex As Integer = 0

            ' Nothing is moved, and 0 is returned, unless intStartIndex is below .Count. A
            ' start beyond the last slot skips both passes.
            With destList

                '変換結果リストのMAXに達していない場合に
                If (intStartIndex < .Count) Then

                    '初期利用設定開始インデックスから開始
                    For i = intStartIndex To .Count - 1
                        ' Only V611 slots flagged Appended or Registered are candidates. The empty
                        ' Case branches fall through to the recording code below, and any other
                        ' flag skips the slot.
                        Select Case .Item(i).EditFlag
                            Case CEnumDefine.EEditFlag.Appended     'ADD
                            Case CEnumDefine.EEditFlag.Registered 'MOD

                            Case Else
                                '何もしない
                                Continue For
                        End Select

                        '移動可能アイテム検査用インデックスに格納
                        ReDim Preserve intMoveIndex(intCount)
                        ' ReDim Preserve grows the array by one for each candidate, so
                        ' intMoveIndex(k) holds the k-th eligible position in ascending order.
                        intMoveIndex(intCount) = i
                        intCount += 1
                    Next

                    ' ADD(新規追加) / MOD(編集有り) が存在するとき
                    If (intCount > 0) Then
                        '変換結果内の移動可能位置の数だけカウント(EditFlag で移動可能なもののみ)
                        For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr In sourceList
                            ' A source entry qualifies only when its V53 edit flag is Registered
                            ' or Appended and its send mode also passes IsEnableSendMode.
                            Select Case source.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered     '初期利用
                                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended         'ADD
                                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered     'MOD

                                Case Else
                                    '何もしない
                                    Continue For
                            End Select

                            If (IsEnableSendMode(source)) Then
                                '設定可能数を超える場合は移動しない
                                If (intListIndex >= intCount) Then
                                    ' Once every candidate slot is used, the remaining source
                                    ' entries are ignored rather than appended. Example: destList
                                    ' has 10 items, intStartIndex is 4, and slots 4, 6 and 7 are
                                    ' eligible, so intMoveIndex is {4, 6, 7}. Five qualifying
                                    ' sources fill 4, 6 and 7 in order, the fourth stops the loop,
                                    ' and 3 is returned.
                                    Exit For
                                End If
                                'SendModeが有効なもののみ変換
                                ConvertItem(source, .Item(intMoveIndex(intListIndex)))
                                ' The existing slot object was passed as dest, so ConvertItem
                                ' overwrote its fields instead of allocating a new entry.
                                ' intListIndex now points at the next free slot.
                                intListIndex += 1
                            End If
                        Next
                    End If
                End If
            End With
            ' Returns the number of slots overwritten, never more than intCount. Non-candidate
            ' slots and unused candidates keep their contents.
            MoveCollection = intListIndex
        End Function

        ''' <summary>
        ''' SendModeの値が有効かチェック
        ''' </summary>
        ''' <param name="source">対象となるオブジェクト</param>
        ''' <returns>判定結果</returns>
        ''' <history>
        '''  2018/05/08 初版作成
        ''' </history>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As Boolean
            ' Fax and NotRegistered are rejected. Every other value, including values named in
            ' neither Case, reaches Return True.
            Select Case source.WhatIsMySendMode
                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.Fax, _
                     DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered

                    '仕向け対応により読み飛ばし
                    Return False

                ' This branch only lists accepted modes. It runs no code and ends at the same
                ' Return True as unlisted values.
                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.Ifax, _
                     DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.SipFax, _
                     DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.IPAddressFax, _
                     DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.WebDav, _
                     DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.Box
                    '-----------------------------------------------------
                    '   有効なValue.
                    '-----------------------------------------------------
            End Select

            Return True

        End Function

        ''' <summary>
        ''' DataObjectV53.CAbbr to DataObjectV611.CAbbr
        ''' </summary>
        ''' <para>2018/05/15 (コンストラクタ変更に伴い引数追加)</para>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <history>
        '''  2018/05/25 引数の方向修正
        ''' </history>
        ''' <returns></returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr, _
                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr

            ' When dest is Nothing, a new entry is created and, because dest is ByRef, also handed
            ' back to the caller. Otherwise the caller's object is updated in place and the same
            ' object is returned.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
            End If

            ' Nested objects such as SendConfiguration and FaxConfiguration are written through
            ' rather than replaced, so they must already exist on dest.
            With dest
                '---ベースクラス---
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                '--- 既存データ変換 ---
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter.CReferLicence
                ' ReferLicence was just replaced with a new object, so only the possible level
                ' comes from the source. Every converted entry gets use mode "Level" and group
                ' number "0", whatever the source held.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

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
                        ' The sub-settings for every send mode below are copied, whichever mode
                        ' SendMode selects.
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
                        ' AddressInfo carries its own AbbrNo and GroupAbbrNo, which are copied
                        ' separately from the entry-level AbbrNo set at the top.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' The S/MIME setting is copied member by member into dest's existing
                        ' SmimeSetting, while SmimeData is assigned as one value.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With

                End With

                '---個別クラス---
                'FaxConfiguration
                With .FaxConfiguration
                    'NetworkFaxMode
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    'FaxCommonMode
                    With .FaxCommonMode
                        'FaxCapability
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        'CommLine
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        'InOutSide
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
                        'Timer
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                ' Hour and minute are copied as they are, with no range check.
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                    End With

                    'IfaxMode
                    With .IfaxMode
                        'Capability
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            'ResolutionCapability
                            With .ResolutionCapability
                                ' V53 holds the resolution flags as strings, while V611 holds
                                ' Booleans. ChengeBoolean maps an empty string to False and parses
                                ' anything else, so "True" becomes True.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            'PaperCapability
                            With .PaperCapability
                                ' Paper width and compression flags are Boolean on both sides and
                                ' are copied directly.
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            'Compression
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With

                ' The edit flag is translated by CCommon.GetEditFlag and set after all other
                ' fields.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V53toV611.Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Returns False for an empty string, and in Visual Basic a Nothing string also compares
        ''' equal to "". Any other text goes to CBool, which accepts True/False or numeric text
        ''' (nonzero gives True) and throws InvalidCastException for anything else.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

        ''' <summary>
        ''' DataObjectV53.CAbbrCollection to DataObjectV611.CAbbrCollection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this applies no send-mode filter: every source entry is
            ' converted, one to one and in order.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection

            For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' DataObjectV53.CAbbr to DataObjectV611.CAbbr
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
            ' Defaults are applied first, so any property the reflection transfer does not fill
            ' keeps its default value.
            dest.SetDefault(True)

            '=====================================================================
            'プロパティ反射によるコピー
            '=====================================================================
            Dim objDest As Object = dest
            ' The edit flag is assigned after the transfer, so the translated value replaces
            ' whatever the transfer copied there.
            Call CTransferByReflection.Transfer(source, objDest)

            '編集情報
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V53toV611.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
