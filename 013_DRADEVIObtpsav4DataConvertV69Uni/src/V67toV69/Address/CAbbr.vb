' Converts V67 abbreviated-address entries into their V69 form, either as a new collection or by
' overwriting chosen slots of an existing V69 collection. CreateCollection and MoveCollection both
' filter entries through IsEnableSendMode and pass each remaining entry to ConvertItem.
' ConvertItem copies fields one by one into a new or supplied V69 object and maps the edit flag
' with GetEditFlag. The Convert overloads work differently: they convert every entry by filling a
' defaulted V69 object through reflection. ChengeBoolean helps ConvertItem with resolution values
' that the source holds as text.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V67toV69.Common.CCommon

Namespace V67toV69.Address
''' <summary>
''' Holds only shared functions and no fields, so each conversion depends only on its arguments.
''' </summary>
Public Class CAbbr
    '----------------------------------------------------------------------
    '機能：コレクションの変換を行う
    '引数：Fromのコレクション
    '戻値：Toのコレクション
    '----------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV67.Device.Address.CAbbrCollection) As DataObjectV69.Device.Address.CAbbrCollection
        ' Entries whose send mode is NotRegistered are dropped, so the result can be shorter than
        ' sourceList. An empty source gives an empty collection.
        Dim abbrCollection As New DataObjectV69.Device.Address.CAbbrCollection
        For Each abbr As DataObjectV67.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(abbr) Then
                ' Passing Nothing makes ConvertItem create a new V69 object, which it returns and
                ' which is added here.
                abbrCollection.Add(ConvertItem(abbr, Nothing))
            End If
        Next
        Return abbrCollection
    End Function

    '----------------------------------------------------------------------
    '機能：コレクションの移し変え
    '引数：source　from
    '引数：dest　to
    '引数：index from dest
    '戻値：移し変えられた数
    '----------------------------------------------------------------------
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV67.Device.Address.CAbbrCollection, ByRef destList As DataObjectV69.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' intCnt counts the destination slots found open for overwriting. enableIndexList holds
        ' their indices in ascending order and stays Nothing when none are found.
        Dim intIndex As Integer
        Dim intCnt As Integer
        Dim enableIndexList() As Integer = Nothing
        intCnt = 0

        ' moveCount is both the return value and the cursor into enableIndexList, and the loop
        ' guard keeps it from passing intCnt.
        Dim moveCount As Integer = 0
        ' A start index past the last destination element skips all work and returns 0. Count is
        ' read through the CollectionBase cast.
        If intStartIndex <= CType(destList, System.Collections.CollectionBase).Count - 1 Then
            For intIndex = intStartIndex To CType(destList, System.Collections.CollectionBase).Count - 1
                ' Only slots flagged Appended or Modified qualify; any other flag, Registered
                ' included, leaves the slot untouched. Example: slots 2 to 4 flagged Appended,
                ' Registered and Modified, with intStartIndex 2, give enableIndexList {2, 4} and
                ' intCnt 2.
                Select Case destList(intIndex).EditFlag
                    Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                        'Faxにのみに登録されている場合
                        ReDim Preserve enableIndexList(intCnt)
                        ' The array grows by one element per hit through ReDim Preserve, so after
                        ' the increment its upper bound is intCnt - 1.
                        enableIndexList(intCnt) = intIndex
                        intCnt += 1
                End Select
            Next
            'Fax,IFaxの登録がある場合、設定を継承する
            If intCnt > 0 Then
                ' Source entries are walked in collection order, so the first qualifying source
                ' entry lands in the lowest open slot. Continuing the example, three qualifying
                ' sources fill slots 2 and 4, the third is not moved, and the return value is 2.
                For Each abbr As DataObjectV67.Device.Address.CAbbr In sourceList
                    Select Case abbr.EditFlag
                        ' A source entry with an edit flag other than Appended, Registered or
                        ' Modified is skipped without using up a slot.
                        Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                            '送信先モードがFax系以外の場合は通常登録
                            If IsEnableSendMode(abbr) AndAlso moveCount < intCnt Then
                                ' The n-th qualifying source entry overwrites the n-th slot;
                                ' entries beyond the slots are not moved. ConvertItem
                                ' updates the slot object in place, so fields it does not assign
                                ' keep the slot's earlier values.
                                ConvertItem(abbr, destList(enableIndexList(moveCount)))
                                ' Advancing here moves the next qualifying source entry on to the
                                ' next open slot.
                                moveCount += 1
                            End If

                    End Select
                Next
            End If
        End If

        ' The result is at most intCnt and is 0 when no open slot exists from intStartIndex
        ' onward.
        Return moveCount
    End Function

    '----------------------------------------------------------------------
    '機能：当該モードへ移し変えが可能かを判定
    '戻値：Ture/False
    '----------------------------------------------------------------------
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV67.Device.Address.CAbbr) As Boolean
        ' Only a NotRegistered send mode rejects the entry; every other value from
        ' WhatIsMySendMode reaches Case Else and is accepted.
        Select Case source.WhatIsMySendMode()
            Case DataObjectV67.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV67.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV67.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function

    '----------------------------------------------------------------------
    '機能：ひとつのオブジェクトへの対応（この辺はサじゃないな）
    '引数：Fromのオブジェクト
    '引数：ToのObjectの参照
    '戻値：Toのオブジェクト
    '----------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.Address.CAbbr, ByRef dest As DataObjectV69.Device.Address.CAbbr) As DataObjectV69.Device.Address.CAbbr
        ' Because dest is ByRef, a Nothing argument is replaced by the new object, and the
        ' caller's variable then refers to it too. An object that is supplied is updated in place
        ' and returned.
        If dest Is Nothing Then dest = New DataObjectV69.Device.Address.CAbbr

        ' The nested With blocks below write into sub-objects that dest already holds. Only
        ' ReferLicence is assigned a newly created object.
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            '使用制限テーブル参照設定
            '旧コードではParameterが生成されていない為、ここで生成しパラメータをセット
            .ReferLicence = New DataObjectV69.Device.Address.Parameter.CReferLicence
            ' The licence mode is fixed to "Level" and the group number to "0" for every converted
            ' entry. Only ReferPossibleLevel comes from the source, so a source group number is
            ' not carried over.
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' The send configuration is copied for every send mode, not just the one chosen by
            ' SendMode, so the parameters of inactive modes are carried over as well.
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

                    '　各送信モードのパラメータ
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

                    '2011/03/01 追加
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

                    ' These AbbrNo and GroupAbbrNo values belong to AddressInfo. They are copied
                    ' separately from the entry's own AbbrNo, which is set at the top.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    ' The S/MIME address number, type, certificate size and certificate data are
                    ' four separate assignments, so CertSize is taken from the source as is and is
                    ' not worked out from CertData.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    '証明書サイズ
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    '証明書データ
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    'SmimeData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData


                End With

            End With
            'Fax関連初期化
            With .FaxConfiguration
                ' Only Model is copied from NetworkFaxMode; the rest of the fax configuration
                ' follows in the common, send and IFax groups.
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With    'CommLine
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With    'InOutSide
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                End With    'FaxCommonMode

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
                        End With    'TimeAccessValue
                    End With    'Timer
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                End With    'FaxSendMode

                With .IfaxMode
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        'IFAX_ResolutionCapability
                        With .ResolutionCapability
                            ' The source resolution values are passed to ChengeBoolean, which
                            ' takes a String, so a blank value becomes False instead of reaching
                            ' CBool.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With    'ResolutionCapability
                        'IFAX_PaperCapability
                        With .PaperCapability
                            ' The paper width and compression flags are assigned directly, without
                            ' ChengeBoolean.
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With    'PaperCapability
                        'IFAX_Compression
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With    'Compression
                    End With    'Capability
                End With    'IfaxMode
            End With  'FaxConfiguration

            ' The edit flag is mapped through GetEditFlag rather than copied, because source and
            ' target use separate CEnumDefine.EEditFlag enumerations.
            .EditFlag = GetEditFlag(source.EditFlag)

        End With

        ' After the call the returned object and dest are the same instance, so callers can use
        ' either.
        Return dest
    End Function

    '----------------------------------------------------------------------
    '機能：Bool変換用の変換メソッド
    '引数：変換元の文字列”true","false"
    '戻値：変換後のBool 
    '----------------------------------------------------------------------
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        '文字ブランク==false
        If strParam = "" Then
            ' Blank input returns False before CBool is reached.
            Return False
        End If
        ' CBool accepts text such as "True" or "false" in any letter case and throws
        ' InvalidCastException on text it cannot convert.
        Return CBool(strParam)
    End Function

    '----------------------------------------------------------------------
    '機能：コレクションの変換を行う
    '引数：Fromのコレクション
    '戻値：Toのコレクション
    '----------------------------------------------------------------------
    Public Shared Function Convert(ByVal sourceList As DataObjectV67.Device.Address.CAbbrCollection) As DataObjectV69.Device.Address.CAbbrCollection
        ' Unlike CreateCollection, no send-mode filter applies here: each source entry gives one
        ' V69 entry, in the same order.
        Dim abbrCollection As New DataObjectV69.Device.Address.CAbbrCollection
        For Each abbr As DataObjectV67.Device.Address.CAbbr In sourceList
            ' Convert(abbr) resolves to the single-entry overload below.
            abbrCollection.Add(Convert(abbr))
        Next
        Return abbrCollection
    End Function

    '----------------------------------------------------------------------
    '機能：ひとつのオブジェクトへの対応（この辺はサじゃないな）
    '引数：Fromのオプション設定タイプ
    '戻値：Toのオプション設定タイプ
    '----------------------------------------------------------------------
    Public Shared Function Convert(ByVal source As DataObjectV67.Device.Address.CAbbr) As DataObjectV69.Device.Address.CAbbr
        Dim abbr As New DataObjectV69.Device.Address.CAbbr

        '全てのコレクションを初期化
        abbr.SetDefault(True)
        ' target refers to the same object as abbr, so the values Transfer writes can be read back
        ' through abbr.
        Dim target As Object = abbr
        ' SetDefault(True) runs first, so the values Transfer copies overwrite the defaults, and
        ' members it does not fill keep their default values.
        CTransferByReflection.Transfer(source, target)

        ' EditFlag is set after Transfer, so the mapped V69 flag replaces any value the reflection
        ' copy left there.
        abbr.EditFlag = GetEditFlag(source.EditFlag)

        Return abbr
    End Function

End Class
End Namespace
