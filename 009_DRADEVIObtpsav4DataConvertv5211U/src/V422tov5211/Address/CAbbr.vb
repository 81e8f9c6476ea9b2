' Converts address-book speed-dial entries from the V422 data objects into the V5211 data objects.
' CreateCollection builds a fresh list of field-by-field copies made by ConvertItem, leaving out
' entries whose send mode IsEnableSendMode rejects. MoveCollection writes changed source entries
' into existing destination slots instead of creating new ones. It uses destination slots flagged
' Appended or Deleted, and each slot keeps its own AbbrNo. The Convert overloads take a separate
' route: they start from defaults, copy matching members by reflection, and then set only
' EditFlag. Every path maps EditFlag through Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address

Namespace V422tov5211.Address
    ''' <summary>
    ''' Holds only shared functions and no fields, so separate calls share no state.
    ''' </summary>
    Public Class CAbbr

#Region "Method"

        ''' <summary>
        ''' CAbbrList の中から送信方法で分別してＣＡｂｂｒの配列を返す
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV422.Device.Address.CAbbrCollection) As DataObjectV5211.Device.Address.CAbbrCollection

            ' Entries are added in source order, and an empty source list gives an empty
            ' collection.
            Dim objWork As New DataObjectV5211.Device.Address.CAbbrCollection

            For Each source As DataObjectV422.Device.Address.CAbbr In sourceList
                ' Entries that are not registered, or whose send mode is SMB or Box, are dropped
                ' here, so the result can be shorter than sourceList.
                If IsEnableSendMode(source) Then
                    ' Nothing is passed as dest, so ConvertItem creates a new object for every
                    ' kept entry.
                    objWork.Add( _
                        ConvertItem(source, Nothing))
                End If
            Next

            Return objWork

        End Function

        ''' <summary>
        ''' 変換対象のリストからユニティー保持データ型のリストに移し変える
        ''' </summary>
        ''' <param name="sourceList">変換前のリスト</param>
        ''' <param name="destList">変換先のリスト</param>
        ''' <param name="intStartIndex">開始位置のインデックス番号</param>
        ''' <returns>処理個数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV422.Device.Address.CAbbrCollection, ByRef destList As DataObjectV5211.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            ' Grows by one element per matching slot through ReDim Preserve and stays Nothing when
            ' no slot matches, which is why it is read only after the cntTarget check.
            Dim targetsIdx() As Integer = Nothing
            Dim cntTarget As Integer = 0
            ' Counts the slots actually overwritten and becomes the return value.
            Dim cnt As Integer = 0

            ' Runs only when at least one entry remains from intStartIndex. With 5 entries, a
            ' start index of 5 or more returns 0 and leaves destList untouched.
            If intStartIndex < destList.Count Then

                ' Collects the destination indices flagged Appended or Deleted from intStartIndex
                ' on; every other flag skips the slot. For example, with a start of 2 and flags
                ' Appended, other, Deleted, other at indices 2 to 5, targetsIdx becomes {2, 4}.
                For i = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        ' The empty Case body lets these two flags fall out of the Select and
                        ' reach the code that records the index.
                        Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case Else
                            Continue For
                    End Select

                    ' データの入れ替えが必要なインデックスを覚えておく
                    ReDim Preserve targetsIdx(cntTarget)
                    targetsIdx(cntTarget) = i
                    cntTarget += 1
                Next

                ' Without any target slot, sourceList is not read at all and 0 is returned.
                If cntTarget > 0 Then
                    ' 必要なインデックスがある場合は置き換え開始
                    For Each source As DataObjectV422.Device.Address.CAbbr In sourceList
                        ' Only added, deleted or modified source entries are moved. They fill
                        ' target slots in order, so the first qualifying source goes to the first
                        ' recorded index, the second to the next, and so on.
                        Select Case source.EditFlag
                            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                                If IsEnableSendMode(source) Then
                                    ' targetsIdx holds exactly cntTarget entries, so once they run
                                    ' out the remaining qualifying items are not moved.
                                    ' The slot is filled in place and keeps any field ConvertItem
                                    ' does not set.
                                    If cnt >= cntTarget Then Exit For
                                    ' ConvertItem overwrites the outer AbbrNo with the source's
                                    ' number, so it is saved here and put back afterwards; the
                                    ' slot keeps its own number. AddressInfo.AbbrNo still takes
                                    ' the source value.
                                    Dim strAbbrNo As String = destList.Item(targetsIdx(cnt)).AbbrNo
                                    ' The slot is not Nothing, so ConvertItem overwrites that
                                    ' object instead of creating one. The slot's EditFlag becomes
                                    ' the mapped flag of the source entry.
                                    ConvertItem(source, destList.Item(targetsIdx(cnt)))
                                    destList.Item(targetsIdx(cnt)).AbbrNo = strAbbrNo
                                    cnt += 1
                                End If

                            Case Else

                        End Select
                    Next
                End If
            End If

            ' For example, 2 target slots and 3 qualifying source entries give 2, and the third
            ' entry is not moved.
            Return cnt

        End Function

        ''' <summary>
        ''' 変換対象の送信モードが対応しているか取得
        ''' </summary>
        ''' <param name="source">変換前のデータ</param>
        ''' <returns>変換対応可否</returns>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV422.Device.Address.CAbbr) As Boolean
            ' Starts as True, so every send mode other than the three listed below counts as
            ' convertible.
            Dim ret As Boolean = True

            Select Case source.WhatIsMySendMode()
                Case DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV422.Device.Common.CEnumDefine.SendModeType.Smb, _
                     DataObjectV422.Device.Common.CEnumDefine.SendModeType.Box

                    ret = False
            End Select

            Return ret
        End Function

        ''' <summary>
        ''' ひとつのデータを変換する
        ''' </summary>
        ''' <param name="source">変換前のデータ</param>
        ''' <param name="dest">変換後のデータ　Nothingなら新しく作って返す</param>
        ''' <returns>変換後のデータ</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.Address.CAbbr, ByRef dest As DataObjectV5211.Device.Address.CAbbr) As DataObjectV5211.Device.Address.CAbbr
            ' Because dest is ByRef, the caller's variable receives the new object. The same
            ' object is also returned, so both ways of reading the result agree.
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.Address.CAbbr
            End If

            ' Writes into nested members of dest such as SendConfiguration and FaxConfiguration
            ' without creating them, so those members must already exist on dest.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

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

                        ' This AbbrNo inside AddressInfo is separate from the outer one set above;
                        ' MoveCollection restores only the outer one.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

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
                                ' The resolution flags are strings in the source and Booleans in
                                ' the destination, so they pass through ChengeBoolean, which turns
                                ' an empty string into False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            With .PaperCapability
                                ' Paper width and compression flags already have matching types
                                ' and are copied directly.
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

                ' The two versions use different EditFlag enum types, so the value is mapped
                ' instead of assigned.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 文字列からブール値への変換になる場合
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB string comparison treats Nothing as equal to "", so a Nothing value also returns
            ' False here.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case, and numeric text such as "0"
                ' (False) or "1" (True). Any other text throws InvalidCastException.
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Unlike CreateCollection, this applies no send-mode filter. Every entry is converted, by
        ''' reflection, through the single-item overload.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV422.Device.Address.CAbbrCollection) As DataObjectV5211.Device.Address.CAbbrCollection

            Dim objWork As New DataObjectV5211.Device.Address.CAbbrCollection

            For Each source As DataObjectV422.Device.Address.CAbbr In sourceList
                objWork.Add(Convert(source))
            Next

            Return objWork

        End Function

        Public Shared Function Convert(ByVal source As DataObjectV422.Device.Address.CAbbr) As DataObjectV5211.Device.Address.CAbbr

            Dim dest As New DataObjectV5211.Device.Address.CAbbr
            ' Resetting first means any member that the reflection transfer does not write keeps
            ' its SetDefault(True) value.
            dest.SetDefault(True)

            ' 個別に対応しなくてもいい項目はリフレクションで処理
            Dim destObj As Object = dest 'Object型の変数にキャストして渡す
            Call CTransferByReflection.Transfer(source, destObj)

            ' 変換対象クラス毎の個別に対応する項目

            With dest
                ' Set after the reflection transfer, so this mapped value is the one that remains,
                ' whatever the transfer did with EditFlag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest

        End Function

#End Region

    End Class

End Namespace
