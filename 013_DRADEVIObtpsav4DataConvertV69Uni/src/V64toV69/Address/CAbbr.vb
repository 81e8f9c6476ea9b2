' Converts V64 CAbbr entries and their collections into V69 CAbbr entries along two separate
' paths. CreateCollection and MoveCollection first call IsEnableSendMode to skip entries whose
' send mode is NotRegistered. They then copy fields one by one through ConvertItem, which either
' builds a new V69 entry or overwrites an existing one in place. The Convert overloads instead
' keep every entry, start from V69 defaults and copy through CTransferByReflection. Both paths end
' by mapping the V64 edit flag to the V69 one with CCommon.GetEditFlag, so each converted item
' carries the source's edit state.
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine

Namespace V64toV69.Address
	Public Class CAbbr

		''' <summary>
		''' 通信先データコレクション生成ロジック(通信先管理機能で参照)
		''' </summary>
		''' <param name="sourceList">変換前通信先データコレクション</param>
		''' <returns>変換後通信先データコレクション</returns>
		''' <remarks></remarks>
        Public Shared Function CreateCollection(sourceList As DataObjectV64.Device.Address.CAbbrCollection) As DataObjectV69.Device.Address.CAbbrCollection

            ' Entries are appended in source order, so the result can be shorter than sourceList,
            ' and positions stop lining up with the source once an entry is skipped.
            Dim destList As New DataObjectV69.Device.Address.CAbbrCollection

            For Each source As DataObjectV64.Device.Address.CAbbr In sourceList
                If CAbbr.IsEnableSendMode(source) = True Then
                    ' Passing Nothing makes ConvertItem create a fresh V69 entry for each kept
                    ' source.
                    destList.Add(CAbbr.ConvertItem(source, Nothing))
                End If
            Next

            Return destList

        End Function

        ''' <summary>
        ''' 通信先データ編集差分反映ロジック
        ''' </summary>
        ''' <param name="sourceList">編集前通信先データコレクション</param>
        ''' <returns>編集後通信先データコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(sourceList As DataObjectV64.Device.Address.CAbbrCollection, ByRef destList As DataObjectV69.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' Overwrites existing V69 entries in destList with converted V64 entries. The target
            ' slots are the destList items from intStartIndex onward whose EditFlag is Appended or
            ' Modified. They are filled in order from the sourceList items flagged Appended,
            ' Deleted or Modified that also pass IsEnableSendMode. Pairing is purely by position:
            ' the k-th eligible source goes into the k-th slot, with no key comparison. The result
            ' k is the number of slots overwritten, which is 0 when intStartIndex is past the end
            ' or no slot qualifies.
            Dim i As Integer
            ' j counts the collected slots and is also the next free index in intList.
            Dim j As Integer = 0
            ' intList holds the destList indices of the slots and stays Nothing when no slot
            ' qualifies; the j > 0 check keeps the source loop from running in that case.
            Dim intList() As Integer = Nothing
            ' k counts the sources already written and indexes the next unused slot in intList.
            Dim k As Integer = 0

            ' destListのEditFlag判定
            '   Add, Updateの場合は退避して処理を行わない
            '   上記以外は処理を行う
            If intStartIndex <= destList.Count - 1 Then
                ' Example: intStartIndex 2, with destList flags at indices 2, 3 and 4 of Modified,
                ' some other flag and Appended, gives intList {2, 4} and j = 2. With sources A
                ' Modified, B Deleted but NotRegistered, C Appended and D Modified, A goes into
                ' index 2, B is skipped, C goes into index 4, D is ignored because k has reached
                ' j, and the method returns 2.
                For i = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve grows the array by one element per match and keeps
                            ' the indices already stored.
                            ReDim Preserve intList(j)
                            intList(j) = i
                            j += 1
                    End Select
                Next

                If j > 0 Then
                    For Each source As DataObjectV64.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            ' Sources with any other edit flag are not written anywhere and do not
                            ' use up a slot.
                            Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' The k < j check stops writing once every collected slot is used,
                                ' so later eligible sources are dropped rather than appended.
                                If CAbbr.IsEnableSendMode(source) = True AndAlso k < j Then
                                    ' Because the slot item is not Nothing, ConvertItem updates it
                                    ' in place. This replaces its ReferLicence and overwrites its
                                    ' EditFlag with the mapped source flag.
                                    CAbbr.ConvertItem(source, destList.Item(intList(k)))
                                    k += 1
                                End If
                        End Select
                    Next
                End If
            End If

            Return k

        End Function

        ''' <summary>
        ''' Returns False only when the source's WhatIsMySendMode is NotRegistered; every other
        ''' value gives True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(source As DataObjectV64.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode
                Case SendModeType.NotRegistered, _
                    SendModeType.NotRegistered, _
                    SendModeType.NotRegistered
                    Return False
                Case Else
					Return True
            End Select
        End Function

        ''' <summary>
        ''' Copies a V64 entry into a V69 entry field by field and returns the same object it wrote
        ''' to. When dest is Nothing, a new entry is created, and because dest is ByRef the caller's
        ''' variable is set to it as well; otherwise dest is changed in place. Nested objects on
        ''' dest, such as SendConfiguration, AddressInfo and FaxConfiguration, are used without
        ''' being created here, so they must already exist, and the matching source objects must not
        ''' be null.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV69.Device.Address.CAbbr) As DataObjectV69.Device.Address.CAbbr
            If dest Is Nothing Then dest = New DataObjectV69.Device.Address.CAbbr
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced by a new object, so any licence settings already
                ' on dest are lost. Only ReferPossibleLevel comes from the source; UseReferLicence
                ' and ReferGroupNo get the fixed values below whatever the source held.
                .ReferLicence = New DataObjectV69.Device.Address.Parameter.CReferLicence
				.ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        ' Only ToInfo is copied from the notification email mode, so any other
                        ' members of dest's EmailMode keep what dest already held.
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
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
                        ' The SmimeSetting members are copied one by one into dest's existing
                        ' SmimeSetting, while SmimeData is assigned as a whole.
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
                                ' The V64 resolution flags are strings and the V69 ones are
                                ' Boolean, so each goes through ChengeBoolean; for example, ""
                                ' gives False and "True" gives True.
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

                ' The edit flag is set last, after all data fields. It is translated from the V64
                ' enum to the V69 enum by CCommon.GetEditFlag rather than assigned directly,
                ' because the two versions use different enum types.
                .EditFlag = V64toV69.Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest

        End Function
		''' <summary>
		''' Stringを判定しBooleanに変換を行う
		''' </summary>
		''' <param name="strParam">変換用String文字列</param>
		''' <returns>変換後のBoolean値</returns>
		Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' Empty input gives False, and so does Nothing, because VB's string = treats Nothing
			' as equal to "". Anything else goes through CBool, which accepts "True" or "False" in
			' any letter case or a numeric string (zero gives False) and throws
			' InvalidCastException for other text.
			Dim bret As Boolean = False

			If strParam = "" Then
				bret = False
			Else
				bret = CBool(strParam)
			End If

			Return bret
		End Function

        ''' <summary>
        ''' 通信先データコレクション変換ロジック
        ''' </summary>
        ''' <param name="sourceList">変換前通信先データコレクション</param>
        ''' <returns>変換後通信先データコレクション</returns>
        Public Shared Function Convert(sourceList As DataObjectV64.Device.Address.CAbbrCollection) As DataObjectV69.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, this keeps every entry, NotRegistered ones included, and
            ' uses the reflection-based single-item Convert instead of ConvertItem.
            Dim destList As New DataObjectV69.Device.Address.CAbbrCollection

            For Each source As DataObjectV64.Device.Address.CAbbr In sourceList
                destList.Add(CAbbr.Convert(source))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' 通信先データ変換ロジック
        ''' </summary>
        ''' <param name="source">変換前通信先データ</param>
        ''' <returns>変換後通信先データ</returns>
        Public Shared Function Convert(source As DataObjectV64.Device.Address.CAbbr) As DataObjectV69.Device.Address.CAbbr

            Dim dest As New DataObjectV69.Device.Address.CAbbr
            ' Defaults are applied first so that the values Transfer copies afterwards land on top
            ' of them instead of being reset by them.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))
            ' Set after Transfer so that the mapped V69 flag replaces whatever the reflection copy
            ' left in EditFlag.
            dest.EditFlag = V64toV69.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function
    End Class

End Namespace
