' Converts address-book abbreviation entries between two device data models that share the same
' CAbbr type, either into fresh collections or into free slots of an existing collection.
' CreateCollection and Convert build new lists, while MoveCollection reuses destination entries
' flagged Deleted or Registered and keeps each reused slot's own AbbrNo. CreateCollection and
' MoveCollection skip any entry whose send mode is NotRegistered by calling IsEnableSendMode, then
' copy fields one by one with ConvertItem. Convert instead copies by reflection onto a defaulted
' object. Every path writes EditFlag last, deriving it from the source flag through
' Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address
Imports DeviceAddress = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address

Namespace V52toV345.Address

    ''' <summary>
    ''' This class have a function Convert (from MFP4 to MFP3)  
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' This function create New collection Abbr (a part of MFP3)
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As CAbbrCollection) As CAbbrCollection

            ' The result keeps source order and holds only entries that pass the send-mode check,
            ' so an empty source, or one where every entry is NotRegistered, gives an empty
            ' collection.
            Dim dest As New CAbbrCollection

            For Each value As DeviceAddress.CAbbr In sourceList
                If IsEnableSendMode(value) = True Then
                    ' Passing Nothing makes ConvertItem build a new CAbbr, so the result never
                    ' holds the same objects as sourceList.
                    dest.Add(ConvertItem(value, Nothing))
                End If
            Next
            Return dest
        End Function

        ''' <summary>
        '''    Converts the items of sourceList into the free items of destList,
        '''    starting at intStartIndex, and returns the number of items moved
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param> 
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim cntNew As Integer                  '-- index 0 base
            Dim i As Integer

            ' Holds the positions in destList that may be overwritten, gathered in ascending order
            ' from intStartIndex. It grows by one element per match and stays Nothing when no slot
            ' matches.
            Dim destIndexList() As Integer = Nothing    '-- index 0 base
            Dim destIndexCount As Integer = 0           '-- a size of DestIndexList
            ' Points to the next free slot to fill from destIndexList. One slot is used per moved
            ' item, so its final value is also the number of items moved.
            Dim destRangeIndex As Integer = 0           '-- index 0 base

            With destList
                cntNew = 0
                destRangeIndex = 0
                ' When intStartIndex is Count or higher, no slot is collected and 0 is
                ' returned.
                If intStartIndex < .Count Then
                    '1. create a DestIndexList
                    For i = intStartIndex To .Count - 1
                        ' Only slots flagged Deleted or Registered count as free. Slots with any
                        ' other flag, such as Appended or Modified, keep their content untouched.
                        Select Case .Item(i).EditFlag
                            Case CEnumDefine.EEditFlag.Deleted, _
                                CEnumDefine.EEditFlag.Registered
                                ' ReDim Preserve with upper bound destIndexCount gives
                                ' destIndexCount + 1 elements and keeps the earlier indexes, so
                                ' the new slot index lands at the end.
                                ReDim Preserve destIndexList(destIndexCount)
                                destIndexList(destIndexCount) = i
                                destIndexCount = destIndexCount + 1
                            Case Else
                                Continue For
                        End Select
                    Next
                    '2. convert each item in Combine List
                    If destIndexCount > 0 Then
                        Dim value As DeviceAddress.CAbbr
                        For Each value In sourceList
                            ' Source entries flagged Appended, Registered or Modified are moved.
                            ' Others, such as Deleted, are skipped without using up a slot.
                            Select Case value.EditFlag
                                Case CEnumDefine.EEditFlag.Appended, _
                                    CEnumDefine.EEditFlag.Registered, _
                                    CEnumDefine.EEditFlag.Modified
                                    ' Writing stops once every free slot is used, but the loop
                                    ' still runs to the end of sourceList. Example: destList has 5
                                    ' items, intStartIndex is 2, and items 2 to 4 are Deleted,
                                    ' Modified and Registered, so destIndexList is {2, 4}. With
                                    ' three eligible source items, the first two go to slots 2 and
                                    ' 4, the third is dropped, and 2 is returned.
                                    If IsEnableSendMode(value) = True AndAlso destRangeIndex < destIndexCount Then
                                        ' ConvertItem overwrites AbbrNo with the source number.
                                        ' The slot's own number is therefore saved here and put
                                        ' back after the copy, which keeps the entry at its
                                        ' position in the destination numbering.
                                        Dim strAbbrNo As String = .Item(destIndexList(destRangeIndex)).AbbrNo
                                        ' The slot is not Nothing, so ConvertItem fills that
                                        ' existing object in place. Fields that ConvertItem does
                                        ' not set keep the values the slot already had.
                                        ConvertItem(value, .Item(destIndexList(destRangeIndex)))
                                        .Item(destIndexList(destRangeIndex)).AbbrNo = strAbbrNo
                                        destRangeIndex = destRangeIndex + 1
                                    End If
                            End Select


                        Next
                    End If
                End If
            End With
            ' Equals the number of source items written into destList, which is between 0 and
            ' destIndexCount.
            Return destRangeIndex

        End Function

        ''' <summary>
        ''' The function checks Sendmode if enable 
        ''' </summary>
        ''' <param name="source"></param>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DeviceAddress.CAbbr) As Boolean
            ' Only NotRegistered yields False. Any other send mode, listed or not, falls through
            ' to True.
            Select Case source.WhatIsMySendMode
                Case CEnumDefine.SendModeType.NotRegistered, _
                     CEnumDefine.SendModeType.NotRegistered, _
                     CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select
            Return True
        End Function

        ''' <summary>
        ''' This function convert abbr from MFP4 -> MFP3
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DeviceAddress.CAbbr, ByRef dest As DeviceAddress.CAbbr) As DeviceAddress.CAbbr
            ' dest is ByRef, so a caller that passes a Nothing variable receives the new object
            ' through that variable as well as through the return value.
            If dest Is Nothing Then
                dest = New DeviceAddress.CAbbr
            End If

            ' Nested objects such as SendConfiguration and FaxConfiguration are taken from dest as
            ' they are, and only the properties listed below are written. Anything not listed
            ' keeps dest's prior or default value.
            With dest
                ' CreateCollection keeps this copied number, while MoveCollection replaces it
                ' afterwards with the slot's own number.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                '------------------------------------------------
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '-- CSendConfiguration begin
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    '-- CNotificationMode begin
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        '-- CEmailMode begin
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                        '-- CEmailMode end
                    End With
                    '-- Paramter CNotificationMode end

                    '-- CEmailInfo begin
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    '-- CEmailInfo end

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    '-- CAddressInfo start
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        '-- CEmailMode begin
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        '-- CEmailMode end

                        '-- CFtpServerMode begin
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User()
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password()
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder()
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address()
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo()
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy()
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous()
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive()
                        End With
                        '-- CFtpServerMode end
                        '-- CSmbMode begin
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host()
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User()
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password()
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder()
                        End With
                        '-- CSmbMode end
                        '-- CBoxMode begin
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name()
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID()
                        End With
                        '-- CBoxMode end                                                            
                        '-- CFaxMode begin
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        '-- CFaxMode end
                        '-- CIfaxMode begin
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        '-- CIfaxMode end
                        '-- CSipFaxMode begin
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        '-- CSipFaxMode end
                        '-- CIPAddressFax begin
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        '-- CWebDavMode begin
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        '-- CWebDavMode end

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                    '-- CAddressInfo end
                End With
                '-- CSendConfiguration end


                '-- CFaxConfiguration begin
                With .FaxConfiguration
                    '-- CNetworkFaxMode
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    '-- CFaxCommonMode begin
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        '-- CCommLine begin
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        '-- CCommLine end

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        '-- CInOutSide begin
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        '-- CInOutSide end

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With
                    '-- CFaxCommonMode end

                    '-- CFaxSendMode begin
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        '-- CTimer begin
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            '-- CTimeAccessValue begin
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                            '-- CTimeAccessValue end
                        End With
                        '-- CTimer end

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With
                    '-- CFaxSendMode End

                    '-- CIfaxMode begin
                    With .IfaxMode
                        '-- CCapability begin
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            '-- CResolutionCapability begin
                            With .ResolutionCapability
                                ' The source resolution flags are strings. ChengeBoolean turns an
                                ' empty string into False and parses any other text as a Boolean,
                                ' so "True" becomes True.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            '-- CResolutionCapability end

                            '-- CPaperCapability begin
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            '-- CPaperCapability end

                            '-- CCompression begin
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                            '-- CCompression end
                        End With
                        '-- CCapability end
                    End With
                    '-- CIfaxMode end
                End With
                '-- CFaxConfiguration end

                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                '------------------------------------------------
            End With
            ' When dest was not Nothing, this is the same object the caller passed in, now
            ' updated.
            Return dest
        End Function

        ''' <summary>
        ''' This function checks Parameter if NULL or Empty
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB string comparison treats Nothing as equal to "", so a missing value also gives
            ' False.
            If strParam = "" Then
                Return False
            Else
                ' CType uses VB's string-to-Boolean conversion, which accepts "True" or "False" in
                ' any letter case and numeric text, where nonzero means True. Other text throws
                ' InvalidCastException.
                Return CType(strParam, Boolean)
            End If

        End Function


        ''' <summary>
        ''' This funciton convert AbbrCollection from MFP4 -> MFP3
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As CAbbrCollection) As CAbbrCollection
            ' Unlike CreateCollection, every source entry is converted here, including those whose
            ' send mode is NotRegistered.
            Dim destList As New CAbbrCollection

            For Each value As DeviceAddress.CAbbr In sourceList
                ' Calls the single-item Convert overload, so each entry becomes a new object with
                ' defaults applied before the copy.
                destList.Add(Convert(value))
            Next value

            Return destList
        End Function

        ''' <summary>
        ''' This funciton convert Abbr from MFP4 -> MFP 3
        ''' </summary>
        ''' <param name="source"></param>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DeviceAddress.CAbbr) As DeviceAddress.CAbbr
            Dim abbr As New DeviceAddress.CAbbr

            ' Defaults are applied first, so any property not written by the transfer that follows
            ' keeps its default value.
            abbr.SetDefault(True)

            ' Copies source onto the defaulted abbr through CTransferByReflection, rather than
            ' field by field as ConvertItem does.
            CTransferByReflection.Transfer(source, CObj(abbr))
            ' Set after the transfer, so whatever EditFlag the transfer wrote is replaced by the
            ' value derived from the source flag.
            abbr.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return abbr
        End Function

    End Class
End Namespace
