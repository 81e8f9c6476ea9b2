' Converts V612 abbreviated-address entries into V53 entries along two separate paths.
' CreateCollection and MoveCollection first drop entries whose send mode IsEnableSendMode rejects,
' then copy each remaining entry field by field through ConvertItem. CreateCollection builds a new
' list, while MoveCollection overwrites existing destination slots in place. The Convert overloads
' apply no send-mode filter: they start each target from its defaults and copy same-named
' properties by reflection. Every path ends by mapping the edit flag through
' Common.CCommon.GetEditFlag, so the V53 flag is never the raw V612 value.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Namespace V612toV53.Address
    Public Class CAbbr
        ''' <summary>
        ''' 変換処理(全てコピー）
        ''' </summary>
        ''' <param name="sourceList">元設定</param>
        ''' <returns>新形式の設定値群</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As _
            DataObjectV612.Device.Address.CAbbrCollection) As _
            DataObjectV53.Device.Address.CAbbrCollection
            ' The result can be shorter than sourceList, because entries with an excluded send
            ' mode are skipped and not replaced by placeholders. Source order is kept for the
            ' entries that remain.
            Dim lstDestList As New DataObjectV53.Device.Address.CAbbrCollection
            For Each objSource As DataObjectV612.Device.Address.CAbbr In sourceList
                '<!--20220124-->
                If IsEnableSendMode(objSource) = True Then
                    ' Passing Nothing as the target makes ConvertItem allocate a fresh V53 object
                    ' for each source entry.
                    lstDestList.Add(CAbbr.ConvertItem(objSource, Nothing))
                End If
            Next
            Return lstDestList
        End Function

        ''' <summary>
        ''' Reuses destination entries whose EditFlag is 2 or 4, at or after intStartIndex, as
        ''' targets for converted source entries whose EditFlag is 0, 1 or 3. It returns how many
        ''' slots were overwritten. The destination list keeps its length: existing objects are
        ''' updated in place, and nothing is added or removed. Surplus source entries are ignored
        ''' once every free slot has been used.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection, _
                               ByRef destList As DataObjectV53.Device.Address.CAbbrCollection, _
                               ByVal intStartIndex As Integer) As Integer

            Dim intLoopCnt As Integer
            Dim intIndexCnt As Integer = 0
            ' Holds the destination indices that may be overwritten, in ascending order. It stays
            ' Nothing until the first matching slot is found, which is why it is only read when
            ' intComditionCount is above zero.
            Dim intReplaceIndex() As Integer = Nothing
            ' intComditionCount counts the collected slots. intTotalCount counts the slots already
            ' filled and is also the next position in intReplaceIndex.
            Dim intComditionCount As Integer = 0
            Dim intTotalCount As Integer = 0
            ' Work is done only when intStartIndex is at or before the last index. A start past
            ' the last entry returns 0 and leaves destList untouched.
            If intStartIndex <= (destList.Count - 1) Then
                For intLoopCnt = intStartIndex To destList.Count - 1
                    ' Example: destList flags [0,2,1,4] with intStartIndex 0 give intReplaceIndex
                    ' {1,3} and intComditionCount 2. A start of 2 gives only {3}.
                    Select Case destList(intLoopCnt).EditFlag
                        Case 2, 4
                        Case Else
                            Continue For
                    End Select
                    ' The array grows by one element for each match, and Preserve keeps the
                    ' indices already stored.
                    ReDim Preserve intReplaceIndex(intComditionCount)
                    intReplaceIndex(intComditionCount) = intLoopCnt
                    intComditionCount = intComditionCount + 1
                Next

                ' With no reusable slot, the source list is not scanned and the function returns
                ' 0.
                If intComditionCount > 0 Then
                    For Each objSource As DataObjectV612.Device.Address.CAbbr In sourceList
                        ' Source entries flagged 2 or 4, or with any other flag, never take a
                        ' slot. Eligible entries fill slots strictly in the order collected above.
                        Select Case objSource.EditFlag
                            Case 0, 1, 3
                                '<!--20220124-->
                                If IsEnableSendMode(objSource) = True AndAlso intTotalCount < intComditionCount Then
                                    ' The target slot is not Nothing, so ConvertItem overwrites
                                    ' that existing object's fields rather than allocating a new
                                    ' one.
                                    ConvertItem(objSource, _
                                                destList(intReplaceIndex(intTotalCount)))
                                    intTotalCount = intTotalCount + 1
                                End If
                        End Select
                    Next

                End If
            End If
            ' The return value is 0 when intStartIndex is past the last index, when no slot has
            ' flag 2 or 4, or when no source entry qualifies. It never exceeds intComditionCount.
            Return intTotalCount
        End Function

        '<!--20220124-->
        ''' <summary>
        ''' 送付モードを返却する
        ''' </summary>
        ''' <returns>True：変換する False：変換しない</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV612.Device.Address.CAbbr) As Boolean
            '現在設定されている送付モードを確認する
            Dim strSendMode As CEnumDefine.SendModeType = source.WhatIsMySendMode
            ' Returns False when the mode is NotRegistered or IPAddressFax, and True for every
            ' other mode. CreateCollection and MoveCollection both rely on this test, so changing
            ' it changes which entries both of them migrate.
            If strSendMode = CEnumDefine.SendModeType.NotRegistered _
                Or strSendMode = CEnumDefine.SendModeType.NotRegistered _
                Or strSendMode = CEnumDefine.SendModeType.IPAddressFax Then
                '送付モードがアプリケーション登録、機密ボックス、IPアドレスファクスの場合、移行対象外の設定
                Return False
            Else
                Return True
            End If
        End Function


        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">元設定</param>
        ''' <param name="dest">先設定</param>
        ''' <returns>新設定値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As _
            DataObjectV612.Device.Address.CAbbr, _
            ByRef dest As DataObjectV53.Device.Address.CAbbr) As _
            DataObjectV53.Device.Address.CAbbr
            ' dest is ByRef, so a newly allocated object also replaces the caller's Nothing
            ' variable. The returned object is the same instance as dest.
            If dest Is Nothing Then dest = New DataObjectV53.Device.Address.CAbbr
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is replaced with a new object, so whatever dest held there is
                ' discarded. Only the level comes from the source; the usage mode is fixed to
                ' "Level" and the group number to "0".
                .ReferLicence = New DataObjectV53.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' ■送信設定
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    ' 通知設定
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    ' Eメールメタ情報
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    ' 送付先代表設定
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    ' 送付先定義情報
                    With .AddressInfo
                        ' SendMode is copied, and so is every mode-specific block below it,
                        ' whatever mode is selected. Data for unselected modes is therefore
                        ' carried over as well.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        ' Eメール   
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        ' FTPサーバ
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

                        ' SMB
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        ' 機密ボックス
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        ' ファクス
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        ' IFAX
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        ' SIPファクス
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        ' IPアドレスファクス
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        ' WebDAV
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' 短縮番号
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        ' グループ短縮番号
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' S/MIME設定
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        ' SMIME情報
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    ' FAX共通設定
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

                    ' FAX送信設定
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

                    ' IFAX設定
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The source holds resolution flags as strings, which
                                ' ChengeBoolean turns into Booleans. An empty source value becomes
                                ' False.
                                .IsResol200_100 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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


                ' 編集フラグ
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            ' The caller gets back the same instance it passed in, or the one allocated above.
            Return dest
        End Function
        ''' <summary>
        ''' An empty string, or Nothing, which VB treats as equal to "", returns False. Any other
        ''' text goes through CBool, which accepts "True"/"False" and numeric strings (0 is False,
        ''' any other number is True). Other text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="sourceList">元設定</param>
        ''' <returns>新設定値</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As _
            DataObjectV612.Device.Address.CAbbrCollection) As _
            DataObjectV53.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this overload applies no send-mode filter: exactly one
            ' converted entry is produced per source entry, in source order.
            Dim lstDestList As New DataObjectV53.Device.Address.CAbbrCollection
            For Each objSource As DataObjectV612.Device.Address.CAbbr In sourceList
                lstDestList.Add(CAbbr.Convert(objSource))
            Next
            Return lstDestList
        End Function

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">元設定</param>
        ''' <returns>新設定値</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As _
            DataObjectV612.Device.Address.CAbbr) As _
            DataObjectV53.Device.Address.CAbbr

            ' The target starts from SetDefault(True), so any V53 property with no same-named
            ' source property keeps its default value.
            Dim dest As New DataObjectV53.Device.Address.CAbbr

            'デフォルト設定 
            dest.SetDefault(True)

            '同一プロパティへ転写
            Dim temp As Object = dest
            ' Copies same-named properties from source onto dest through an Object-typed
            ' reference. It runs before the edit flag is assigned, so the mapped flag replaces any
            ' raw value that reflection copied.
            CTransferByReflection.Transfer(source, temp)

            ' 編集フラグ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            ' Returns a newly allocated object that shares no instance with the source entry
            ' itself.
            Return dest
        End Function
    End Class
End Namespace
