' Converts V55 abbreviated-address entries into V511s entries along two paths. ConvertItem copies
' fields one by one, and CreateCollection and MoveCollection both use it. Those two methods drop
' any entry that IsEnableSendMode rejects. Convert instead fills a defaulted V511s object by
' reflection and keeps every entry. MoveCollection writes converted source entries into existing
' destination slots marked Appended or Deleted, and each slot keeps its own AbbrNo. Every path
' ends by setting the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55tov511s.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter


Namespace V55tov511s.Address
    Public Class CAbbr
        ''' <summary>
        ''' Builds a new V511s collection in source order, converting each sendable entry with
        ''' ConvertItem. Passing Nothing makes ConvertItem create the object. The result can be
        ''' shorter than the source, and an empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV511s.Device.Address.CAbbrCollection
            Dim itemSource As DataObjectV55.Device.Address.CAbbr
            Dim destList As New DataObjectV511s.Device.Address.CAbbrCollection
            For Each itemSource In sourceList
                'ジョブモードは除く
                If (IsEnableSendMode(itemSource) = True) Then
                    destList.Add(ConvertItem(itemSource, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Fills free slots of destList from intStartIndex onward with converted source entries.
        ''' For example, with five dest entries, start 2 and flags Appended, Registered, Deleted at
        ''' indexes 2 to 4, the free slots are 2 and 4. Three qualifying sources would fill slot 2
        ''' and slot 4, the third would be skipped, and the method would return 2. The return value
        ''' is the number of slots written, so it is at most the number of Appended or Deleted
        ''' slots.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV511s.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim cntUpdate As Integer = 0
            ' This stays Nothing until the first free slot is found, and it is read only when
            ' cntUpdate is above zero.
            Dim arrindexUpdate() As Integer = Nothing
            Dim indexDest As Integer = 0

            ' Nothing is moved and 0 is returned unless intStartIndex is at or below the last index.
            If intStartIndex <= destList.Count - 1 Then
                'EDIT情報から取り込む開始位置のインデクスリストを作成
                For i = intStartIndex To destList.Count - 1
                    ' Only Appended and Deleted destination entries count as slots that can be
                    ' overwritten, and they are kept in ascending index order.
                    Select Case destList(i).EditFlag
                        Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' The array grows by one element per match, so its length always
                            ' equals cntUpdate after the increment.
                            ReDim Preserve arrindexUpdate(cntUpdate)
                            arrindexUpdate(cntUpdate) = i
                            cntUpdate = cntUpdate + 1
                        Case Else
                            '何もしない
                    End Select
                Next

                If cntUpdate > 0 Then
                    Dim itemSource As DataObjectV55.Device.Address.CAbbr
                    ''取り込みインデクスより小さいDEST_LIST部分をロードしておく
                    For Each itemSource In sourceList
                        ' Only source entries flagged Registered or Modified are moved, and
                        ' entries with any other flag are passed over.
                        Select Case itemSource.EditFlag
                            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                                If IsEnableSendMode(itemSource) = True Then
                                    ' Once every free slot has been used, the loop stops instead
                                    ' of reading past the end of arrindexUpdate.
                                    If indexDest >= cntUpdate Then Exit For
                                    ' Each qualifying source takes the next slot in order.
                                    ' Qualifying sources beyond the slots are not written.
                                    Dim strAbbrNo As String = destList(arrindexUpdate(indexDest)).AbbrNo
                                    ConvertItem(itemSource, destList(arrindexUpdate(indexDest)))
                                    destList(arrindexUpdate(indexDest)).AbbrNo = strAbbrNo
                                    indexDest = indexDest + 1
                                End If
                        End Select
                    Next
                End If
            End If
            ' This is the count of slots filled, or 0 when the start index is out of range or no
            ' slot or source qualified.
            Return indexDest
        End Function

        ''' <summary>
        ''' Returns False for the NotRegistered and FAX send modes and True for every other mode
        ''' that WhatIsMySendMode reports.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV55.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case CEnumDefine.SendModeType.NotRegistered, CEnumDefine.SendModeType.NotRegistered, CEnumDefine.SendModeType.FAX, CEnumDefine.SendModeType.NotRegistered, CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Copies the source into dest field by field and returns dest. When dest already exists,
        ''' its nested objects are written in place. Fields that are not listed keep whatever dest
        ''' already held.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.Address.CAbbr, ByRef dest As DataObjectV511s.Device.Address.CAbbr) As DataObjectV511s.Device.Address.CAbbr
            'nothingならば新規作成
            If dest Is Nothing Then
                ' Because dest is ByRef, the caller's variable also receives this new object.
                dest = New DataObjectV511s.Device.Address.CAbbr()
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced with a fresh object. UseReferLicence and
                ' ReferGroupNo are set to fixed values, and only ReferPossibleLevel comes from the
                ' source.
                .ReferLicence = New DataObjectV511s.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The nested configuration objects are written into without being created here, so
                ' dest must already hold them.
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
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' The AbbrNo inside AddressInfo is copied separately from the top-level
                        ' AbbrNo, and MoveCollection restores only the top-level one.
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
                        ' After this step IsEcmOFF can be True only when IsV34ModemOFF is also
                        ' True. For example, a source with IsEcmOFF True and IsV34ModemOFF False
                        ' gives IsEcmOFF False.
                        If .IsV34ModemOFF = False AndAlso .IsEcmOFF = True Then
                            .IsEcmOFF = False
                        End If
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
                                ' The V55 resolution capabilities are strings and the V511s ones
                                ' are Booleans, so each goes through ChengeBoolean, where an empty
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

                ' The V55 edit flag is converted to the V511s enum by CCommon.GetEditFlag rather
                ' than assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' An empty string returns False without calling CBool, because CBool throws
        ''' InvalidCastException on it. Any other value goes to CBool, which accepts "True", "False"
        ''' or numeric text and throws on anything else.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If strParam = "" Then
                Return False
            End If

            Return CBool(strParam)

        End Function

        ''' <summary>
        ''' Converts every entry in order with the reflection-based Convert. Unlike
        ''' CreateCollection, it does no send-mode filtering.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV511s.Device.Address.CAbbrCollection
            Dim t As New DataObjectV511s.Device.Address.CAbbrCollection
            Dim item As DataObjectV55.Device.Address.CAbbr

            For Each item In sourceList
                t.Add(CAbbr.Convert(item))
            Next item
            Return t
        End Function

        ''' <summary>
        ''' Builds a V511s entry by reflection rather than the explicit field list in ConvertItem,
        ''' so the two paths can give different results for the same source.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CAbbr) As DataObjectV511s.Device.Address.CAbbr
            Dim t As New DataObjectV511s.Device.Address.CAbbr

            ' Defaults are applied first, so any property the reflection transfer does not set
            ' keeps its default value.
            t.SetDefault(True)

            ' The target is handed to the transfer through an Object variable, and t still refers
            ' to the same instance afterwards.
            Dim obj As Object = t
            CTransferByReflection.Transfer(source, obj)

            ' EditFlag is set after the transfer so that the mapped value replaces whatever the
            ' transfer wrote.
            t.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return t
        End Function
    End Class
End Namespace
