' Converts abbreviated-dial address entries from the V63 data objects into their V611
' counterparts, either as a fresh collection or by writing into slots of an existing V611
' collection. CreateCollection and MoveCollection both screen entries through IsEnableSendMode and
' then pass each one to ConvertItem, which copies fields explicitly and maps the edit flag through
' CCommon.GetEditFlag. The two Convert overloads take a different route: they start from defaults,
' copy by reflection and keep every entry without any send-mode screening. ChengeBoolean supports
' ConvertItem by turning the resolution-capability strings into Booleans.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common

Namespace V63toV611.Address
    Public Class CAbbr

        ''' <summary>
        ''' V63→V611新機能向け
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection
            ' Builds a new V611 collection holding only the entries whose send mode passes
            ' IsEnableSendMode. Each kept entry is converted into a new object because ConvertItem
            ' receives Nothing as its destination. Kept entries stay in source order, and an empty
            ' source gives an empty collection.
            CreateCollection = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection
            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(sourceItem) Then
                    CreateCollection.Add(Address.CAbbr.ConvertItem(sourceItem, Nothing))
                End If
            Next
        End Function

        ''' <summary>
        ''' Overwrites existing entries of destList with converted source entries and returns how
        ''' many were written. Only slots at or after intStartIndex whose edit flag is Appended or
        ''' Registered are reused. Only source entries flagged Deleted, Registered or Modified with
        ''' an enabled send mode are used. For example, take five destination entries, intStartIndex
        ''' 2, and flags Appended, Deleted, Registered at indices 2 to 4: slots 2 and 4 are
        ''' recorded. If three source entries qualify, the first two go to slots 2 and 4 and the
        ''' result is 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim intFindCount As Integer
            Dim intFindIndex() As Integer = Nothing

            ' The return value doubles as the cursor into intFindIndex while entries are moved, so
            ' it must start at zero.
            intFindCount = 0
            MoveCollection = 0

            With destList
                'Add した要素は insert ぽく登録
                If intStartIndex <= .Count - 1 Then
                    'Add/None でfor をまわす
                    For i = intStartIndex To .Count - 1
                        ' The empty Case bodies for Appended and Registered fall through to
                        ' recording the index, and every other flag skips the slot.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Else : Continue For
                        End Select
                        ' The index array grows by one element per matching slot, so after the
                        ' loop it holds exactly intFindCount positions in ascending order.
                        ReDim Preserve intFindIndex(intFindCount)
                        intFindIndex(intFindCount) = i
                        intFindCount = intFindCount + 1
                    Next

                    'Update/Delete/None のアイテムを抽出結果の順番の順番に置き換える

                    'None　Delete　Update を Add の古い設定から登録していく
                    If intFindCount > 0 Then
                        ' Source entries are matched to slots by order alone: the n-th qualifying
                        ' source entry goes into the n-th recorded slot. Qualifying source entries
                        ' beyond intFindCount are not moved.
                        For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr In sourceList
                            ' Source flags are checked against the V63 enum imported at the top of
                            ' the file, while the destination flags above use the V611 enum.
                            Select Case sourceItem.EditFlag
                                Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Modified
                                    ' The MoveCollection < intFindCount test stops writing once
                                    ' every recorded slot has been used, which keeps the lookup
                                    ' into intFindIndex in range.
                                    If IsEnableSendMode(sourceItem) AndAlso MoveCollection < intFindCount Then
                                        ' ConvertItem updates the existing destination object in
                                        ' place, replacing its fields and its edit flag with
                                        ' values derived from this source entry.
                                        Address.CAbbr.ConvertItem(sourceItem, destList(intFindIndex(MoveCollection)))
                                        MoveCollection = MoveCollection + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

        End Function

        ''' <summary>
        ''' Decides whether an entry may be converted. It returns False only when the V63 send mode
        ''' is NotRegistered, and True for any other mode, which reaches Case Else. Both
        ''' CreateCollection and MoveCollection drop entries for which this is False.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr) As Boolean

            Select Case source.WhatIsMySendMode()
                Case DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                    , DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                    , DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered

                    Return False


                Case DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered

                    Return True

                Case Else
                    Return True

            End Select

        End Function

        ''' <summary>
        ''' V63→V611の場合
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
            ' A Nothing destination gets a new object, and because dest is ByRef the caller's
            ' variable then refers to it. An existing object is filled in place and also returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
            End If
            With dest
                ' 選択項目
                ' 値域
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced with a new object. Its usage mode is fixed to
                ' "Level" and its group number to "0", and only the permitted level comes from the
                ' source, so any reference-licence values already on dest are discarded.
                .ReferLicence = New DataObjectV611.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"


                ' Unlike ReferLicence, the send, notification, address and fax sub-objects are not
                ' created here. The code writes into the ones already present on dest, so they
                ' must exist beforehand.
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
                            ' 選択項目
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID

                        End With
                        With .FaxMode
                            ' 選択項目
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

                        End With
                        With .IfaxMode
                            ' 選択項目
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        With .SipFaxMode
                            ' 選択項目
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                        End With
                        With .IPAddressFaxMode
                            ' 選択項目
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

                        ' The S/MIME settings are written field by field into dest's existing
                        ' SmimeSetting, whereas SmimeData is assigned as a whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData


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
                                ' The source resolution flags are strings and the V611 fields are
                                ' Booleans. ChengeBoolean maps an empty value to False and passes
                                ' anything else to CBool.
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


                ' The edit flag is set last through GetEditFlag, so the V611 entry carries a flag
                ' derived from the V63 one, whether dest was new or reused.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V63toV611.Common.CCommon.GetEditFlag(source.EditFlag)

            End With
            Return dest
        End Function

        ''' <summary>
        ''' ステータスが○の文字列を0～1に変換する
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic, comparing with = treats Nothing as equal to "", so a missing string
            ' also yields False rather than reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case, as well as numeric text. For
                ' numeric text, "0" gives False and "1" gives True. Any other text raises
                ' InvalidCastException.
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Converts every entry by delegating to the single-item Convert, with no send-mode
        ''' screening and no edit-flag filtering. The result keeps source order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr

            Convert = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection

            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr In sourceList
                item = Address.CAbbr.Convert(sourceItem)
                Convert.Add(item)

            Next

        End Function

        ''' <summary>
        ''' Starts from a V611 entry reset by SetDefault(True), then lets CTransferByReflection copy
        ''' the source's values onto it, so any property the transfer does not set keeps its
        ''' default. The edit flag is assigned after the transfer, so the mapped value replaces
        ''' whatever the transfer left there.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
            Convert = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
            Convert.SetDefault(True)
            CTransferByReflection.Transfer(source, CType(Convert, Object))

            Convert.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V63toV611.Common.CCommon.GetEditFlag(source.EditFlag)

        End Function

    End Class
End Namespace
