' Converts address-book abbreviation entries from the V53 data objects into the V512s data
' objects. It can build a new collection, or write into chosen slots of an existing one.
' CreateCollection and MoveCollection both skip entries rejected by IsEnableSendMode and copy each
' entry field by field through ConvertItem. The two Convert overloads instead take every entry and
' copy it through CTransferByReflection.Transfer after SetDefault. Every path ends by mapping
' EditFlag through CCommon.GetEditFlag. MoveCollection adds no items: it overwrites items already
' in destList whose flag is Appended or Modified.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V53tov512s.Address
    ''' <summary>
    ''' Has only Shared members, so no state carries over between calls.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' Redefineメソッド
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection
            'Return:CAbbrCollection
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection
            Dim object_source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

            ' An empty sourceList gives an empty collection, not Nothing.
            For Each object_source In sourceList

                ' Entries whose send mode is NotRegistered are dropped, so the result can be
                ' shorter than sourceList and positions need not line up with it.
                If IsEnableSendMode(object_source) = True Then
                    ' Passing Nothing makes ConvertItem build a fresh V512s entry, which is what
                    ' gets added.
                    dest.Add(ConvertItem(object_source, Nothing))
                End If

            Next

            Return dest

        End Function

        ''' <summary>
        ''' Update Collectionメソッド
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' i walks destList, n counts the recorded slots, and k counts the slots written and
            ' becomes the result.
            Dim i, k, n As Integer
            ' indexList stays Nothing until the first flagged slot and grows by one element per
            ' match, so it holds exactly n entries.
            Dim indexList() As Integer = Nothing
            n = 0
            k = 0
            Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
            With destList
                ' Nothing changes and 0 is returned unless intStartIndex is at or below the last
                ' index of destList.
                If intStartIndex < .Count Then
                    ' Only slots from intStartIndex onward are scanned, so earlier slots are never
                    ' written even when flagged.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve indexList(n)
                                indexList(n) = i
                                n = n + 1
                        End Select
                    Next

                    ' With no flagged slots, sourceList is never read and 0 is returned.
                    If n > 0 Then
                        ' Source entries and slots are paired by order: the k-th qualifying source
                        ' entry goes into the k-th recorded slot. Qualifying source entries beyond the
                        ' n recorded slots are not written. Source entries flagged AllEdit also qualify, though AllEdit
                        ' is not among the destination flags checked above. Example: slots at 3
                        ' and 5, qualifying sources A then B, gives A into 3, B into 5, and a
                        ' result of 2.
                        For Each sourceItem In sourceList
                            ' A source entry with any other flag is skipped and uses up no slot.
                            Select Case sourceItem.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' A NotRegistered source entry also uses up no slot, so the
                                    ' pairing counts only entries that pass both checks.
                                    If IsEnableSendMode(sourceItem) AndAlso k < n Then
                                        ' The recorded slot already holds an item, so ConvertItem
                                        ' overwrites that item's fields instead of creating a new
                                        ' one. The item's EditFlag is replaced by the mapped
                                        ' source flag.
                                        ConvertItem(sourceItem, .Item(indexList(k)))
                                        k = k + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is the number of slots written, at most n. Recorded slots beyond that
            ' count keep their old contents.
            Return k
        End Function

        ''' <summary>
        ''' Returns False only when the source's WhatIsMySendMode is NotRegistered. Any other value
        ''' gives True, including values the Select Case does not name.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode
                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select
            Return True
        End Function

        ''' <summary>
        ''' 個別Itemメソッド
        ''' </summary>
        ''' <param name="source">共通構造体</param>
        ''' <param name="dest">個別構造体</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr
            ' A Nothing dest is replaced by a new V512s entry, and because dest is ByRef the
            ' caller's variable then refers to it. A non-Nothing dest is written in place, so any
            ' member this method does not assign keeps its old value.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always swapped for a new object, so any earlier ReferLicence
                ' settings on dest are lost.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.Parameter.CReferLicence
                ' Only ReferPossibleLevel comes from the source. UseReferLicence is fixed to
                ' "Level" and ReferGroupNo to "0" for every entry converted here.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Each send mode has its own block of settings, and every block is copied whatever
                ' SendMode the entry uses.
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
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' SmimeSetting is not replaced the way ReferLicence is; its four members
                        ' are set on the object dest already holds.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                'fax config
                With .FaxConfiguration
                    With .NetworkFaxMode
                        .Model = source.FaxConfiguration.NetworkFaxMode.Model
                    End With

                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        ' ECM may stay off only when the V.34 modem is also off. For example, a
                        ' source with ECM off and V.34 on ends with ECM on, while ECM off with
                        ' V.34 off is kept as is.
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
                                ' The V53 resolution values are strings and the V512s ones are
                                ' Booleans, so each goes through ChengeBoolean.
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

                ' EditFlag is set after every data field, from the V53 flag mapped to the V512s
                ' enum.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53tov512s.Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            ' Returns the same object that dest now holds.
            Return dest
        End Function
        ''' <summary>
        ''' Turns a string into a Boolean. An empty string gives False, and so does Nothing, since
        ''' VB compares Nothing as equal to "". Anything else goes to CBool: "True" and "1" give
        ''' True, "0" gives False, and a string that is neither a Boolean word nor a number throws
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim bolRetturn As Boolean
            If strParam = "" Then
                bolRetturn = False
            Else
                bolRetturn = CBool(strParam)
            End If
            Return bolRetturn

        End Function

        ''' <summary>
        '''  Reconstructメソッド
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection
            'Return:CAbbrCollection
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection
            Dim object_source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

            ' Unlike CreateCollection, this applies no send-mode filter, so the result has one
            ' entry per source entry in the same order.
            For Each object_source In sourceList
                dest.Add(Convert(object_source))
            Next

            Return dest

        End Function

        ''' <summary>
        ''' Reconstructメソッド
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr
            ' SetDefault(True) runs before the transfer, so whatever the transfer writes lands on
            ' top of the defaults.
            dest.SetDefault(True)
            Dim objDest As Object = dest
            CTransferByReflection.Transfer(source, objDest)
            ' EditFlag is assigned after the transfer, so the mapped flag replaces whatever the
            ' transfer left there. This method itself applies neither ConvertItem's fixed
            ' ReferLicence values nor its ECM adjustment.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53tov512s.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

End Namespace
