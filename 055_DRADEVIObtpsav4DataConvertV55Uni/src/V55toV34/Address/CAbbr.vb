' Converts V55 address-book entries (CAbbr) into V34 ones, either as new collections or by
' overwriting existing V34 entries. CreateCollection and MoveCollection both filter entries
' through IsEnableSendMode and then call ConvertItem, which copies fields one by one and creates
' the destination when none is given. MoveCollection passes ConvertItem existing destination
' items, so those items are changed in place instead of being added. The two Convert overloads
' take another path: each item is filled with defaults and then copied by CTransferByReflection,
' with no send-mode filtering. Every path ends by mapping the edit flag through
' Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV34.Common

Namespace V55toV34.Address
''' <summary>
''' CAbbrクラスの変換処理を行うクラス
''' </summary>
''' <remarks></remarks>
Public Class CAbbr

	''' <summary>
	''' CAbbrListの変換処理
	''' （CAbbrのコレクションをコンバートしてリストを返します）
	''' </summary>
	''' <param name="sourceList">コンバートする元のデータ</param>
	''' <returns>コンバートしたデータ</returns> 
	''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV34.Device.Address.CAbbrCollection

        ' The collection starts empty, so an empty source gives an empty result. Entries dropped
        ' by the filter leave no gap: the result is simply shorter than the source.
        Dim destCollection As DataObjectV34.Device.Address.CAbbrCollection
        destCollection = New DataObjectV34.Device.Address.CAbbrCollection()

        'まず現在定義済みの全てのSendModeでコンフィグを持たないシェルアドレス帳情報の除外を行う
        Dim src As DataObjectV55.Device.Address.CAbbr
        For Each src In sourceList
            ' Only entries whose send mode is not NotRegistered pass. Because ConvertItem is given
            ' Nothing, each passing entry becomes a fresh V34 object, and source order is kept.
            If IsEnableSendMode(src) Then
                destCollection.Add(CAbbr.ConvertItem(src, Nothing))
            End If
        Next

        Return destCollection

    End Function

    ''' <summary>
    ''' 既存シェルアドレス帳移送処理
    ''' </summary>
    ''' <param name="sourceList">移送元データ</param>
    ''' <param name="destList">移送先データ</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>処理件数（０は失敗）</returns>
    ''' <remarks>移送先は既存のシェルアドレス帳とする</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection, _
                                         ByRef destList As DataObjectV34.Device.Address.CAbbrCollection, _
                                         ByVal intStartIndex As Integer) As Integer

        Dim i As Integer
        Dim max As Integer
        ' langArray collects, in ascending order, the destination indices that may be overwritten.
        ' It stays Nothing until the first match; ReDim Preserve allocates it then and grows it by
        ' one on each later match.
        Dim langArray() As Integer = Nothing
        Dim arrayCount As Integer = 0
        ' prCount counts the overwritten destination items and is also the next position to use in
        ' langArray. It is the value returned.
        Dim prCount As Integer = 0
        Dim src As DataObjectV55.Device.Address.CAbbr

        ' When intStartIndex is past the last destination index, or destList is empty, nothing is
        ' scanned and 0 is returned.
        With destList
            'リスト数が開始インデックスより大きい場合
            If intStartIndex <= .Count - 1 Then
                'ソースのアドレス数が移送先のリスト数と等しいか確認する
                For i = intStartIndex To .Count - 1
                    ' Only destination entries already flagged Registered or Modified count as
                    ' usable slots. Positions with any other flag are never written.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                            'editflag == 1||4の項目を順に取得し、対象の言語を配列で取得する
                            ReDim Preserve langArray(arrayCount)
                            ' The destination index is stored, not the entry. For example, with
                            ' start 2 and only entries 2 and 4 flagged, langArray becomes {2, 4}
                            ' and arrayCount is 2.
                            langArray(arrayCount) = i
                            arrayCount += 1
                    End Select
                Next i
                'editflag == write||updateのアドレス数が１件以上あったら
                If arrayCount > 0 Then
                    '更新処理
                    For Each src In sourceList
                        ' Source entries flagged Registered, Modified or Deleted are candidates.
                        ' Any other flag is ignored and uses no slot.
                        Select Case src.EditFlag
                            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' A candidate also needs a send mode other than NotRegistered, and
                                ' it is used only while slots remain. Continuing the example: with
                                ' three eligible sources, the first overwrites index 2, the second
                                ' overwrites index 4, and the third is dropped because prCount has
                                ' reached 2.
                                If IsEnableSendMode(src) AndAlso prCount < arrayCount Then
                                    ' Passing the existing destination item makes ConvertItem
                                    ' write into that item. destList keeps its length and order;
                                    ' only field values change.
                                    CAbbr.ConvertItem(src, .Item(langArray(prCount)))
                                    prCount += 1
                                End If
                            Case Else
                                '何もしない

                        End Select
                    Next
                End If
            End If
        End With

        ' Returns how many entries were overwritten, which is at most the number of usable slots.
        ' 0 means there was either no usable slot or no eligible source.
        Return prCount

    End Function

    ''' <summary>
    ''' 現在定義されているすべてのSendModeでコンフィグを持つかどうかの判断を行う
    ''' </summary>
    ''' <param name="source">調査対象のCAbbr</param>
    ''' <returns>True:コンフィグを持つ / False:持たない</returns>
    ''' <remarks>v51以前のシェルデータ構造の展開処理ではこのメソッドの判断結果により連番の欠番が発生する可能性がある</remarks>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV55.Device.Address.CAbbr) As Boolean

        ' Only the NotRegistered result leads to False. Every other send mode, None included, ends
        ' in True, so an entry is excluded solely when WhatIsMySendMode reports NotRegistered.
        Select Case source.WhatIsMySendMode()
            Case DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                '適合するSendModeを持っていない
                Return False

            Case DataObjectV55.Device.Common.CEnumDefine.SendModeType.None, _
                DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV55.Device.Common.CEnumDefine.SendModeType.SipFax, _
                DataObjectV55.Device.Common.CEnumDefine.SendModeType.IPAddressFax, _
                DataObjectV55.Device.Common.CEnumDefine.SendModeType.Ifax

                '上記の条件に合わない
                Return True

            Case Else
                Return True

        End Select

    End Function

    ''' <summary>
    ''' CAbbrの変換処理
    ''' </summary>
    ''' <param name="source">コンバートする元のデータ</param>
    ''' <param name="dest">コンバートするデータ</param>
    ''' <returns>コンバートしたデータ</returns> 
    ''' <remarks></remarks>
    Shared Function ConvertItem(ByVal source As DataObjectV55.Device.Address.CAbbr, ByRef dest As DataObjectV34.Device.Address.CAbbr) As DataObjectV34.Device.Address.CAbbr

        ' When the caller passes Nothing, a new V34 object is created and, because dest is ByRef,
        ' is also handed back through the argument. When an existing object is passed, the fields
        ' below are overwritten on it.
        If dest Is Nothing Then
            dest = New DataObjectV34.Device.Address.CAbbr()
        End If

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is replaced by a new object rather than copied. The use flag is always
            ' "Level" and the group number is always "0"; only ReferPossibleLevel comes from the
            ' source, so any source group number is lost.
            .ReferLicence = New DataObjectV34.Device.Address.Parameter.CReferLicence()
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            With .SendConfiguration
                '2006/01/26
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
                '2006/02/12
                With .AddressInfo
                    ' The send mode is copied as it stands. The settings for every mode below are
                    ' copied whether or not that mode is the one in use.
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
                    '追加分 ここから --->
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                    End With
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With
                    '追加分 ここまで <---
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With
                    ' These address and group numbers belong to AddressInfo and are copied
                    ' separately from the entry-level AbbrNo set above.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    '追加SPソース 2007/08/21 START
                    '2006/02/12 フォルダー情報設定なし 以下２行操作は不要
                    '※ただし、ローカルの設定でモードを判断する為、処理は追加
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    '追加SPソース 2007/08/21 START

                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    ' CertSize and CertData are each taken from the source independently, so they
                    ' agree with each other only if they agreed in the source.
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With

                '2006/02/12
            End With
            '2006/01/26

            With .FaxConfiguration
                With .NetworkFaxMode
                    .Model = source.FaxConfiguration.NetworkFaxMode.Model
                End With
                With .FaxCommonMode

                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        ' Line is always copied first. The check below then only overrides
                        ' CommLine.
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        '回線３，４の場合デフォルトの回線種別をNONEとする
                        If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") _
                        OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                            ' Equals is called on the source Line, so that value must not be
                            ' Nothing here. The comparison is case-sensitive, and any value other
                            ' than exactly "Line3" or "Line4" leaves CommLine with whatever dest
                            ' already held.
                            .CommLine = "None"
                        End If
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
                    '追加ソース2007-08-31
                    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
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
                            ' Hour and Minute are copied as two separate values, so the timer time
                            ' is exactly what the source held.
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
                            ' The V55 resolution values are strings, while V34 expects Booleans.
                            ' ChengeBoolean maps an empty string to False and otherwise uses
                            ' CBool, so "True" becomes True.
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

            ' The edit flag is mapped through Common.CCommon.GetEditFlag rather than copied, and
            ' it is set last, after all other fields are in place.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        End With

        ' The same object is both returned and left in the caller's ByRef variable.
        Return dest

    End Function

    ''' <summary>
    ''' VB's = operator treats Nothing as equal to "", so a missing value also gives False. Text
    ''' that CBool cannot read, such as "yes", throws InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            ChengeBoolean = False
        Else
            ChengeBoolean = CBool(strParam)
        End If
    End Function

    '******************************
    ''' <summary>
    ''' CAbbrListの変換処理
    ''' （CAbbrのコレクションをコンバートしてリストを返します）
    ''' </summary>
    ''' <param name="sourceList">コンバートする元のデータ</param>
    ''' <returns>コンバートしたデータ</returns> 
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV34.Device.Address.CAbbrCollection
        ' Unlike CreateCollection, this converts every source entry, including NotRegistered ones,
        ' through the reflection-based Convert instead of ConvertItem.
        Dim destCollection As New DataObjectV34.Device.Address.CAbbrCollection()

        Dim src As DataObjectV55.Device.Address.CAbbr
        For Each src In sourceList
            destCollection.Add(CAbbr.Convert(src))
        Next
        Return destCollection

    End Function

    ''' <summary>
    ''' CAbbrの変換処理
    ''' </summary>
    ''' <param name="source">コンバートする元のデータ</param>
    ''' <returns>コンバートしたデータ</returns> 
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CAbbr) As DataObjectV34.Device.Address.CAbbr

        ' SetDefault(True) runs before the transfer, so any property that Transfer does not set
        ' keeps its default value.
        Dim dest As New DataObjectV34.Device.Address.CAbbr()
        'デフォルトデータ設定
        dest.SetDefault(True)

        ' Transfer receives the destination through an Object variable. warp and dest refer to the
        ' same object, and dest is what gets returned.
        Dim warp As Object
        warp = dest
        Call CTransferByReflection.Transfer(source, warp)

        ' This is set after Transfer, so the mapped edit flag is the final value whatever Transfer
        ' wrote to that property.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class
End Namespace
