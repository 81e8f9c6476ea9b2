' Converts address-book abbreviation entries from the V40 model to the V5.11s model.
' CreateCollection builds a new list from only those sources whose send mode passes
' IsEnableSendMode. MoveCollection instead writes converted sources into the existing Registered
' or Modified slots of a V5.11s list, from a start index onward. Both paths end in ConvertItem,
' which copies the entry field by field, sets the reference licence to "Level" with group "0",
' keeps ECM on when the V.34 modem is on, and maps the edit flag through GetEditFlag. The imported
' V40 enum supplies the unqualified EEditFlag and SendModeType used for source values, so V5.11s
' flags are written out in full.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V40toV511s.Common.CCommon

Namespace V40toV511s.Address
    Public Class CAbbr

#Region "ì¡é ÉfÅ[É^Ç∆èàóù"
        ''' <summary>
        ''' CollectionÇÃïœä∑
        ''' </summary>
        '''<remarks>
        ''' ïœä∑ëŒè€äOÉAÉhÉåÉXÇ™çÌèúÇ…Ç»ÇÈÇÃÇ≈Å¢
        ''' </remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection) As DataObjectV511s.Device.Address.CAbbrCollection

            ' A new list is built on every call; sourceList itself is only read.
            Dim destAbbrColection As New DataObjectV511s.Device.Address.CAbbrCollection

            For Each source As DataObjectV40.Device.Address.CAbbr In sourceList

                ' ïœä∑ëŒè€äO
                If IsEnableSendMode(source) = False Then
                    'Ç∑Ç◊Çƒîˆê¡
                    Continue For

                End If

                ' Nothing is passed as dest, so ConvertItem creates a fresh V5.11s entry for each
                ' accepted source.
                destAbbrColection.Add(ConvertItem(source, Nothing))

            Next

            ' Skipped sources leave no gaps, so the result can be shorter than sourceList, and an
            ' empty sourceList gives an empty list.
            Return destAbbrColection

        End Function


        ''' <summary>
        ''' CollectionÇÃîΩòa
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection, ByRef destList As DataObjectV511s.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim intArrayCount As Integer
            ' intaryPointer holds, in ascending order, the destList indices that may be
            ' overwritten, and intArrayCount is their number. It stays Nothing when no slot
            ' qualifies, which the intArrayCount check below guards against.
            Dim intaryPointer() As Integer = Nothing

            intArrayCount = 0

            ' j counts the slots written and is also the return value, so it stays 0 when
            ' intStartIndex is not below destList.Count or no slot qualifies.
            Dim j As Integer = 0

            ' InvalidÇ≈Ç»Ç¢ç≈èâÇÃí∑Ç≥ÇÃí∑Ç≥Ç™ÇÕÇ¡Ç´ÇË -1 ÇµÇƒÇ‚ÇÈÇ∆ UnDefçœÇÃ 1ÇÕà≥ídÇµÇƒÇ»Ç¢
            If intStartIndex < destList.Count Then
                ' This loop only runs when intStartIndex is below destList.Count. With Count =
                ' 5, a start index of 5 or more writes nothing and returns 0.
                For i = intStartIndex To destList.Count - 1

                    ' ïœä∑ëŒè€äO
                    Select Case destList(i).EditFlag
                        ' Only dest entries flagged Registered or Modified in the V5.11s enum
                        ' become target slots; entries with any other flag are never touched.
                        Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified

                        Case Else
                            'Ç∑Ç◊Çƒîˆê¡
                            Continue For

                    End Select

                    ' The array grows by one element per qualifying slot, so its length ends up
                    ' equal to intArrayCount. Example: Count 5, start 1, and flags at 1..4 of
                    ' Registered, other, Modified, Registered give slots {1, 3, 4} and
                    ' intArrayCount 3.
                    ReDim Preserve intaryPointer(intArrayCount)
                    intaryPointer(intArrayCount) = i
                    intArrayCount = intArrayCount + 1
                Next
                'ÉRÉsÅ[ÇÃÉ^Å[ÉQÉbÉgÇ†ÇÈÅH
                If intArrayCount > 0 Then
                    ' Sources are matched to slots in list order: the first qualifying source
                    ' fills intaryPointer(0), the next fills intaryPointer(1), and so on. With
                    ' slots {1, 3, 4} and four qualifying sources, indices 1, 3 and 4 are filled
                    ' and the fourth source is not written.
                    For Each source As DataObjectV40.Device.Address.CAbbr In sourceList

                        ' ïœä∑ëŒè€äO
                        Select Case source.EditFlag
                            ' Source flags are the V40 EEditFlag values, and Appended sources
                            ' qualify here even though Appended is not a target flag on the dest
                            ' side.
                            Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Modified

                                ' A source rejected by its send mode is skipped without using up a
                                ' slot, the same filter CreateCollection applies.
                                If IsEnableSendMode(source) = False Then
                                    'Ç∑Ç◊Çƒîˆê¡
                                    Continue For
                                End If

                                ' Once every collected slot is filled, remaining qualifying sources
                                ' are not written. The slot object is filled in place, its
                                ' EditFlag included.
                                If j >= intArrayCount Then
                                    Exit For
                                End If
                                ' dest is not Nothing here, so ConvertItem fills the existing slot
                                ' object, and the entry keeps its position in destList.
                                ConvertItem(source, destList(intaryPointer(j)))
                                j = j + 1

                        End Select

                    Next
                End If

            End If

            ' The result is the number of slots overwritten, at most the smaller of the slot count
            ' and the number of qualifying sources.
            Return j

        End Function
#End Region

#Region "CAbbrÇÃïœä∑"

        ''' <summary>
        ''' ëóêMë­éÌï èàóù
        ''' </summary>
        ''' <remarks>
        ''' ï èàóùëŒè€äOÇ≈ÇŸÇ©à»äOÇÕTRUE
        ''' ï èàóùëŒè€äOÇÃëóêMë­éÌ Ç±ÇøÇÁÇÕÅAFtp Smb Fax WebDav Local 
        ''' </remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV40.Device.Address.CAbbr) As Boolean

            ' Only the NotRegistered send mode returns False; every other value counts as
            ' convertible.
            Select Case source.WhatIsMySendMode
                ' âΩÇàÍÇ¬Ç‡ånìÆÇ∑ÇÈìxÅ¢Å¢
                Case SendModeType.NotRegistered, SendModeType.NotRegistered, _
                     SendModeType.NotRegistered, SendModeType.NotRegistered, _
                     SendModeType.NotRegistered

                    Return False
                Case Else
                    Return True

            End Select

        End Function

        '       '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '       ' CAbbr
        '       '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        ' Abbrä«óù		        V4.0 -> V5.11s
        ' --------------------- --> ---------------------
        ' AbbrNo		            AbbrNo		                    ïœä∑
        ' Name		                Name		                    ïœä∑ 
        ' SearchKey.search_name	    SearchKey.search_name	        ïœä∑ 
        ' IsWallUse		            IsWallUse		                ïœä∑ 
        ' EnableCommunicationSetting		            EnableCommunicationSetting		ïœä∑ 
        ' ReferLicence.UseReferLicence		        ReferLicence.UseReferLicence   	Level
        ' ReferLicence.ReferPossibleLevel		    ReferLicence.ReferPossibleLevel	ïœä∑ì¡éÍÅAå≥Ç≈Ç»äÑÇËìñÇƒ
        ' ReferLicence.ReferGroupNo		            ReferLicence.ReferGroupNo    	Ç†ÇËÇ¶Ç»Ç¢Ç±Ç∆ÇÕÇ»ÇØÇÍÇ«Ç†ÇËÇÃÇ‹Ç‹ 0 Ç…ê›íË
        ' SendConfiguration.SendGroup		        SendConfiguration.SendGroup	    ïœä∑
        ' SendConfiguration.NotificationMode	    EmailMode ÇÃÇ›
        ' SendConfiguration.EmailInfo	            SendConfiguration.EmailInfo	    'ïœä∑  unityä›Ç›
        ' SendConfiguration.AddressInfo	        SendConfiguration.AddressInfo	'ïœä∑
        ' SendConfiguration.AddressInfo.AbbrNo		        ÇªÇÃÇ‹Ç‹
        ' SendConfiguration.AddressInfo.GroupAbbrNo	    ÇªÇÃÇ‹Ç‹
        ' FaxConfiguration	        FaxConfiguration		        ïœä∑  unityä›Ç›
        ' FaxConfiguration.NetworkFaxModel	            FaxConfiguration.NetworkFaxModel	'ïœä∑
        ' FaxConfiguration.Capability	            FaxConfiguration.Capability	    'ïœä∑  unityä›Ç›
        ' FaxConfiguration.FaxCommonMode	        FaxConfiguration.FaxCommonMode	'ïœä∑  unityä›Ç›
        ' FaxConfiguration.FaxSendMode	            FaxConfiguration.FaxSendMode	'ïœä∑  unityä›Ç›
        ' FaxConfiguration.IfaxMode	            FaxConfiguration.IfaxMode	    'ïœä∑  unityä›Ç›
        ' EditFlag		            EditFlag		                ïœä∑
        ' --------------------- --> ---------------------

        ''' <summary>
        ''' CAbbr ÇÃïœä∑
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.Address.CAbbr _
                                                        , ByRef dest As DataObjectV511s.Device.Address.CAbbr) As DataObjectV511s.Device.Address.CAbbr

            ' When dest is Nothing, a new V5.11s entry is created, and because dest is ByRef the
            ' caller's variable then refers to it. A supplied dest is updated in place instead.
            If dest Is Nothing Then
                dest = New DataObjectV511s.Device.Address.CAbbr
            End If

            With dest

                ' AbbrNo	

                .AbbrNo = source.AbbrNo

                ' Name	

                .Name = source.Name

                ' SearchKey.search_name

                .SearchKey = source.SearchKey

                ' IsWallUse	

                .IsWellUse = source.IsWellUse

                ' EnableCommunicationSetting		

                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence.UseReferLicence       
                .ReferLicence = New DataObjectV511s.Device.Address.Parameter.CReferLicence
                ' ReferLicence is replaced by a new object rather than filled in, so whatever the
                ' dest entry held before is dropped. The mode is always "Level" and ReferGroupNo
                ' always "0"; only ReferPossibleLevel comes from the source.
                .ReferLicence.UseReferLicence = "Level"

                ' ReferLicence.ReferPossibleLevel

                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel

                ' ReferLicence.ReferGroupNo		
                .ReferLicence.ReferGroupNo = "0"

                ' SendConfiguration

                With .SendConfiguration

                    ' SendConfiguration.SendGroup	

                    .SendGroup = source.SendConfiguration.SendGroup

                    ' SendConfiguration.NotificationMode	
                    With .NotificationMode

                        ' SendConfiguration and its parts are written through the sub-objects dest
                        ' already holds, so in a reused slot any field not assigned here keeps its
                        ' old value.
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        ' NotificationMode.EmailMode
                        With .EmailMode
                            ' Of the notification settings, only IsNotification and the e-mail
                            ' ToInfo are carried over.
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With

                    End With

                    ' SendConfiguration.EmailInfo	      
                    With .EmailInfo
                        ' Only the subject and contents numbers of the e-mail info are copied.
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    ' SendConfiguration.TargetAddressType
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    ' SendConfiguration.AddressInfo	

                    With .AddressInfo

                        ' SendModeType
                        ' BoxMode
                        ' FtpServerMode
                        ' SmbMode
                        ' EmailMode
                        ' FaxMode
                        ' IfaxMode
                        ' AbbrNo
                        ' GroupAbbrNo
                        ' IPAddressFaxMode
                        ' WebDavMode

                        .SendMode = source.SendConfiguration.AddressInfo.SendMode


                        ' Every per-mode block below is copied whatever SendMode is set to, so
                        ' settings of inactive modes are carried over too.
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        With .FtpServerMode
                            ' FTP user, password, folder, address, port and the proxy, anonymous
                            ' and passive switches are copied one to one.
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

                        ' The box name and BoxID are copied together.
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

                        ' The IP-address fax host and port are copied as a pair.
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        ' All seven WebDAV fields are copied, including the password and the SSL
                        ' switch.
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With


                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' The S/MIME setting is filled field by field into dest's existing
                        ' SmimeSetting, while SmimeData is assigned as a whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With

                End With

                ' FaxConfiguration	
                With .FaxConfiguration

                    ' FaxConfiguration.NetworkFaxMode	
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    ' FaxConfiguration.FaxCommonMode	
                    With .FaxCommonMode

                        ' FaxCommonMode.FaxCapability
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        ' FaxCommonMode.CommLine
                        With .CommLine
                            ' The line's auto-info switch and line value are copied together into
                            ' dest's existing CommLine.
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        ' FaxCommonMode.IsOverseas
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

                        ' FaxCommonMode.IsEcmOFF
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

                        ' FaxCommonMode.IsV34ModemOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        ' IsEcmOFF is necessary for IsV34ModemOFF = 0.
                        If .IsV34ModemOFF = False AndAlso .IsEcmOFF = True Then
                            ' The check reads the dest values just assigned, so it must stay after
                            ' both copies. Example: a source with IsV34ModemOFF False and IsEcmOFF
                            ' True gives dest IsEcmOFF False; with IsV34ModemOFF True, IsEcmOFF is
                            ' copied unchanged.
                            .IsEcmOFF = False
                        End If

                        ' FaxCommonMode.InOutSide
                        With .InOutSide
                            ' The in/out side enable switch and side value are copied as a pair.
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        ' FaxCommonMode.NumberOfOriginal
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

                        ' FaxCommonMode.IsCheck
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With

                    ' FaxConfiguration.FaxSendMode	
                    With .FaxSendMode

                        ' FaxSendMode.IsQuickSend
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend

                        ' FaxSendMode.IsPasswordSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend

                        ' FaxSendMode.IsPollingSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend

                        ' FaxSendMode.IsFCode
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode

                        ' FaxSendMode.IdSend
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        ' FaxSendMode.Timer
                        With .Timer

                            ' FaxSendMode.Timer.IsEnable
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            ' FaxSendMode.Timer.TimeAccessValue
                            With .TimeAccessValue
                                ' The timer's hour and minute are copied separately into dest's
                                ' existing TimeAccessValue.
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With

                        End With

                        ' FaxSendMode.TxSUB
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB

                        ' FaxSendMode.TxPWD
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                    End With

                    ' FaxConfiguration.IfaxMode	
                    With .IfaxMode

                        ' IfaxMode.Capability
                        With .Capability

                            ' IfaxMode.Capability.IfaxCapability
                            .IsIfaxCapability = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                            ' IfaxMode.ResolutionCapability
                            With .ResolutionCapability
                                ' Each V40 resolution value is passed through ChengeBoolean from
                                ' the imported CCommon into a V5.11s Is* property, as
                                ' IfaxCapability is above. The paper and compression flags below
                                ' are copied directly without it.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            ' IfaxMode.PaperCapability
                            With .PaperCapability
                                ' The three original-width flags are copied one to one.
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            ' IfaxMode.Compression
                            With .Compression
                                ' The MH, MR, MMR and JBIG compression flags are copied one to
                                ' one.
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With

                        End With

                    End With

                End With

                ' EditFlag	
                .EditFlag = GetEditFlag(source.EditFlag)

            End With

            ' EditFlag was set last through GetEditFlag; in MoveCollection this replaces the
            ' slot's Registered or Modified flag. The same object held in dest is returned.
            Return dest

        End Function

#End Region

    End Class
End Namespace
