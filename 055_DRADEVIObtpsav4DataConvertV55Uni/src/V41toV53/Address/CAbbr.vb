' Converts older-format (V41) address book entries into the newer V53 form, either as a new
' collection or by writing into existing entries of a destination list. CreateCollection and
' MoveCollection first pass each source entry through IsEnableSendMode, which drops entries whose
' send mode is NotRegistered. Entries that pass go to ConvertItem, which copies the fields one by
' one. MoveCollection overwrites destination entries chosen by their EditFlag instead of appending
' new ones. Convert takes a separate route with no send-mode filter: it starts from defaults and
' copies properties by reflection. Every path maps the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV53.Common

Namespace V41toV53.Address
    Public Class CAbbr

#Region "Public Method"

        ''' <summary>
        ''' 宛先データへの変換
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection

            ' Builds a new list in source order. Entries rejected by IsEnableSendMode are left
            ' out, so the result can be shorter than the source, and an empty source gives an
            ' empty list.
            Dim destList As New DataObjectV53.Device.Address.CAbbrCollection
            Dim analysis As DataObjectV41.Device.Address.CAbbr
            For Each analysis In sourceList
                If IsEnableSendMode(analysis) Then
                    ' Passing Nothing makes ConvertItem create a new V53 entry for each source
                    ' item, so no destination object is shared between entries.
                    destList.Add(CAbbr.ConvertItem(analysis, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' 宛先データの移行
        ''' </summary>
        ''' <param name="sourceList">移行元データ</param>
        ''' <param name="destList">移行先データ</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>移行件数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection, _
                                                        ByRef destList As DataObjectV53.Device.Address.CAbbrCollection, _
                                                        ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            ' intCounter holds how many destination indexes were collected as targets, so it is
            ' also the number of entries that can be overwritten.
            Dim intCounter As Integer = 0
            ' intTarget starts as Nothing and grows by one element for each matching destination
            ' index through ReDim Preserve.
            Dim intTarget() As Integer = Nothing
            ' intDestCnt counts the target entries filled so far and is also the index into
            ' intTarget of the next one to use.
            Dim intDestCnt As Integer = 0
            ' Nothing happens unless intStartIndex lies within destList. A start past the last
            ' index, or an empty destList, returns 0 and leaves the list untouched.
            With destList

                '
                '旧機キーリストに対応する新機キーリストの現在のインデックスを取得
                '新機編集開始インデックスまで
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            ' Only entries whose EditFlag is 2 or 4 become targets. Other values
                            ' are skipped, and entries before intStartIndex are never considered.
                            Case 2, 4
                                ReDim Preserve intTarget(intCounter)
                                intTarget(intCounter) = i
                                intCounter += 1
                            Case Else
                        End Select
                    Next i
                    '移行対象が存在する場合
                    If intCounter > 0 Then
                        Dim analysis As DataObjectV41.Device.Address.CAbbr
                        ' Source entries are matched to targets in order. With targets {1, 3, 4}
                        ' and four qualifying source entries, the first three overwrite destList
                        ' items 1, 3 and 4, the fourth is dropped, and 3 is returned. With only
                        ' two qualifying entries, item 4 keeps its old data and 2 is returned.
                        For Each analysis In sourceList
                            Select Case analysis.EditFlag
                                ' Only source entries flagged Registered, Appended or Modified are
                                ' moved. An entry with any other edit flag is skipped without
                                ' using up a target.
                                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' The intDestCnt < intCounter check stops writing once every
                                    ' target is filled, which keeps intTarget(intDestCnt) inside
                                    ' the array.
                                    If IsEnableSendMode(analysis) AndAlso intDestCnt < intCounter Then
                                        ' ConvertItem receives the existing destination entry and
                                        ' overwrites its fields in place instead of creating a new
                                        ' one.
                                        CAbbr.ConvertItem(analysis, .Item(intTarget(intDestCnt)))
                                        intDestCnt += 1
                                    End If
                            End Select
                        Next

                    End If

                End If
            End With

            '戻り値に移行後のインデックス番号を設定
            Return intDestCnt

        End Function

#End Region

#Region " Private Method "

        ''' <summary>
        ''' Smimeであることが存在しているか確認
        ''' </summary>
        ''' <param name="source">旧宛先データ</param>
        ''' <returns>旧本体で存在している場合Trueを返す</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV41.Device.Address.CAbbr) As Boolean

            '宛先の種類が存在しているか
            Select Case source.WhatIsMySendMode()
                ' Reads the send mode reported by WhatIsMySendMode. NotRegistered is the only
                ' value for which False is returned, so only such entries are excluded from
                ' CreateCollection and MoveCollection.
                Case DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                     DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                     DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered

                    Return False
                Case DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                     DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                     DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                     DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                     DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return True
                ' Any send mode not matched above is treated as usable.
                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' 宛先データ変換処理
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換後データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV41.Device.Address.CAbbr, _
                                                     ByRef dest As DataObjectV53.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr

            ' When dest is Nothing, a new V53 entry is created. Because dest is ByRef, the
            ' caller's variable also receives it, and the same object is returned.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.Address.CAbbr
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced with a new object rather than filled in, so only the
                ' permitted level comes from the source. UseReferLicence is set to "Level" and
                ' ReferGroupNo to "0" whatever the source held.
                .ReferLicence = New DataObjectV53.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The nested With blocks write into SendConfiguration, FaxConfiguration and their
                ' sub-objects as already held by dest. This method does not create them, so it
                ' relies on dest already having them.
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
                        ' Settings for every delivery type (email, FTP, SMB, box, fax, Ifax, SIP
                        ' fax, IP-address fax and WebDAV) are copied whichever SendMode is
                        ' selected, so inactive modes also keep their source values.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        'メール送信モード
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                        End With
                        'Ftpサーバーモード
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
                        'Smbモード
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

                        End With
                        'Boxモード
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID

                        End With
                        'Faxモード
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

                        End With
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

                        End With
                        'Sipモード
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                        End With
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo

                        End With
                        'WebDavモード
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User

                        End With

                        ' AbbrNo is copied twice, once at the entry level and once inside
                        ' AddressInfo, each from its own source field.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' Smime addition start 2013/5/13
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        ' SmimeData is assigned as a whole value, whereas SmimeSetting above is
                        ' filled field by field into dest's own object.
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                        ' Smime addition end 2013/5/13

                    End With
                End With
                With .FaxConfiguration
                    ' FaxConfiguration is copied the same field-by-field way. It covers the
                    ' network fax model, common line and transmission options, the send options
                    ' including the timer's hour and minute, and the Ifax capabilities.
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
                                ' The V41 resolution flags are strings while the V53 ones are
                                ' Booleans, so each value passes through ChengeBoolean. For
                                ' example, "True" becomes True and an empty string becomes False.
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
                ' EditFlag is mapped through CCommon.GetEditFlag rather than copied directly. It
                ' is the last value written, so the entry returns carrying the mapped flag.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With
            Return dest

        End Function

        ''' <summary>
        ''' Boolean変換
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(strParam As String) As Boolean

            ' An empty string gives False, and so does Nothing, since VB string comparison treats
            ' Nothing as empty. Any other text goes through VB's CType to Boolean, which accepts
            ' "True" or "False" in any letter case and numeric text (nonzero is True), and throws
            ' InvalidCastException for anything else.
            If strParam = "" Then
                Return False
            Else
                Return CType(strParam, Boolean)
            End If

        End Function
#End Region
#Region "Public Method"

        ''' <summary>
        ''' 宛先データリストへ変換
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, no send-mode filter is applied here: each source entry
            ' produces one destination entry, in the same order.
            Dim destList As New DataObjectV53.Device.Address.CAbbrCollection
            Dim analysis As DataObjectV41.Device.Address.CAbbr
            For Each analysis In sourceList

                destList.Add(Convert(analysis))

            Next
            Return destList

        End Function

        ''' <summary>
        ''' 宛先データ変換処理
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr

            Dim dest As New DataObjectV53.Device.Address.CAbbr

            ' SetDefault(True) runs first so that any property the reflection transfer does not
            ' fill keeps its default value.
            dest.SetDefault(True)
            ' Properties are copied by CTransferByReflection.Transfer instead of the explicit
            ' mapping in ConvertItem, so the fixed ReferLicence values set there are not applied
            ' on this path.
            CTransferByReflection.Transfer(source, CObj(dest))
            ' EditFlag is set after the transfer, so the mapped value replaces whatever the
            ' transfer may have written.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

#End Region

    End Class

End Namespace
