' Converts address-book data from the V5211 data objects into their V322 counterparts, for
' abbreviated addresses, group addresses and program keys. Abbreviated addresses have two routes.
' CreateCollection and MoveCollection drop entries whose send mode is NotRegistered and copy
' fields member by member through ConvertItem. The Convert overloads convert every entry through
' CTransferByReflection over a defaulted object. MoveCollection does not append: it overwrites
' destination slots already flagged Modified or Deleted. Each converted item ends with its source
' edit flag mapped through Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV322

Namespace v5211toV322.Address
    Public Class CAbbr

        ''' <summary>
        ''' 振変換
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV322.Device.Address.CAbbrCollection

            ' A new collection is built on every call, so skipped entries leave no gap and the
            ' result can be shorter than sourceList.
            Dim distList As DataObjectV322.Device.Address.CAbbrCollection
            distList = New DataObjectV322.Device.Address.CAbbrCollection

            For Each v5211CAbbr As DataObjectV5211.Device.Address.CAbbr In sourceList

                ' Filters with IsEnableSendMode, e.g. four source entries with one NotRegistered
                ' give three results.
                If Not IsEnableSendMode(v5211CAbbr) Then
                    Continue For
                End If

                ' Passing Nothing as dest makes ConvertItem create a fresh V322 object, which is
                ' then appended.
                distList.Add(ConvertItem(v5211CAbbr, Nothing))
            Next

            Return distList
        End Function

        ''' <summary>
        ''' Diff対応
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection _
                                            , ByRef destList As DataObjectV322.Device.Address.CAbbrCollection _
                                            , ByVal intStartIndex As Integer) As Integer
            ' The method has two passes. First it records the destination indices from
            ' intStartIndex onward whose flag is Modified or Deleted. Then it overwrites those
            ' slots in order with eligible source entries. The return value is how many slots were
            ' filled.
            Dim intIndex As Integer
            ' Holds the reusable destination indices in ascending order. It stays Nothing until
            ' the first match and grows by one element per match through ReDim Preserve.
            Dim objChgList() As Integer = Nothing
            Dim intChgCount As Integer = 0
            ' Counts filled slots; it also serves as the next position in objChgList and as the
            ' return value.
            Dim intFinishCnt As Integer = 0

            With destList
                ' The scan and the merge run only when intStartIndex is at or below the last
                ' index of the destination.
                If intStartIndex <= (.Count - 1) Then
                    ' Entries before intStartIndex are never inspected or overwritten.
                    For intIndex = intStartIndex To (.Count - 1)

                        Select Case .Item(intIndex).EditFlag
                            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified _
                                , DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ReDim Preserve objChgList(intChgCount)
                                objChgList(intChgCount) = intIndex
                                intChgCount += 1
                            Case Else
                                ' no action
                        End Select
                    Next

                    ' With no reusable slot nothing is moved and the method returns 0.
                    If intChgCount > 0 Then
                        ' Source order decides which entry lands in which slot: the first eligible
                        ' entry takes the lowest recorded index.
                        For Each v5211CAbbr As DataObjectV5211.Device.Address.CAbbr In sourceList
                            Select Case v5211CAbbr.EditFlag
                                ' Source entries with any other edit flag are never moved.
                                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended _
                                    , DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified _
                                    , DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted

                                    If Not IsEnableSendMode(v5211CAbbr) Then
                                        Continue For
                                    End If

                                    ' The existing destination object is passed in, so its fields
                                    ' are overwritten rather than a new entry being added to the
                                    ' list. Once the slots run out, the remaining entries are not
                                    ' moved.
                                    If intFinishCnt >= intChgCount Then Exit For
                                    ' ConvertItem copies the source AbbrNo onto the slot, so the
                                    ' slot's own number is saved first and restored afterwards.
                                    ' AddressInfo.AbbrNo inside SendConfiguration still takes the
                                    ' source value.
                                    Dim strAbbrNo As String = .Item(objChgList(intFinishCnt)).AbbrNo
                                    ' dest is not Nothing here, so ConvertItem writes into the
                                    ' existing destination object instead of creating one.
                                    ConvertItem(v5211CAbbr, .Item(objChgList(intFinishCnt)))
                                    .Item(objChgList(intFinishCnt)).AbbrNo = strAbbrNo
                                    intFinishCnt += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' Example: with destination Count 5 and start 2, suppose index 2 is Modified, index 3
            ' has another flag and index 4 is Deleted, so the slots are {2, 4}. Three eligible
            ' source entries then fill index 2 and index 4, the third hits Exit For, and the
            ' method returns 2.
            Return intFinishCnt
        End Function


        ''' <summary>
        ''' The shared filter for CreateCollection and MoveCollection. It returns False when
        ''' WhatIsMySendMode reports NotRegistered and True for any other value.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV5211.Device.Address.CAbbr) As Boolean

            Select Case source.WhatIsMySendMode()
                Case DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Fills dest in place when one is given and creates it when dest is Nothing; dest is also
        ''' returned. Members are assigned one by one, so any V322 member not listed keeps what dest
        ''' already held, such as old values in a slot reused by MoveCollection.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.Address.CAbbr, ByRef dest As DataObjectV322.Device.Address.CAbbr) As DataObjectV322.Device.Address.CAbbr
            If dest Is Nothing = True Then
                dest = New DataObjectV322.Device.Address.CAbbr
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is never taken from the source. It is always replaced by a new
                ' object set to its defaults.
                .ReferLicence = New DataObjectV322.Device.Address.Parameter.CReferLicence
                .ReferLicence.SetDefault()

                ' The nested objects (SendConfiguration, NotificationMode, AddressInfo and so on)
                ' are written through, not created, so they must already exist on dest.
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


                        ' These numbers come from the source's AddressInfo. MoveCollection
                        ' restores only the top-level AbbrNo, not these.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                With .FaxConfiguration
                    With .NetworkFaxMode
                        .Model = source.FaxConfiguration.NetworkFaxMode.Model
                    End With
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' Line itself keeps the source value. When the source line is "Line3"
                            ' or "Line4", the nested CommLine member is also set to "None".
                            If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse _
                                source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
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
                                ' The source resolution flags are strings and the V322 flags are
                                ' Boolean, so each goes through ChengeBoolean.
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
                ' The edit flag is set last, after every other member has been written.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' An empty string gives False. Any other text goes to CBool: "True" or "False" in any
        ''' case, or a number where "0" gives False and "1" gives True. Other text makes CBool throw
        ''' InvalidCastException, which escapes from ConvertItem.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Unlike CreateCollection, this does not filter by send mode, so the result always has as
        ''' many entries as sourceList.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV322.Device.Address.CAbbrCollection

            Dim distList As DataObjectV322.Device.Address.CAbbrCollection
            distList = New DataObjectV322.Device.Address.CAbbrCollection

            For Each v5211CAbbr As DataObjectV5211.Device.Address.CAbbr In sourceList
                distList.Add(Convert(v5211CAbbr))
            Next

            Return distList
        End Function

        ''' <summary>
        ''' Works in three steps: defaults first, then the reflection transfer, then the edit flag.
        ''' A member the transfer leaves untouched keeps its SetDefault value.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CAbbr) As DataObjectV322.Device.Address.CAbbr
            Dim dest As DataObjectV322.Device.Address.CAbbr = New DataObjectV322.Device.Address.CAbbr

            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CType(dest, Object))

            ' Set after the transfer so that the mapped flag replaces whatever the transfer wrote
            ' into EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class

    Public Class CGroupAbbr

        ''' <summary>
        ''' 振変換
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CGroupAbbrCollection) As DataObjectV322.Device.Address.CGroupAbbrCollection

            Dim distList As DataObjectV322.Device.Address.CGroupAbbrCollection
            distList = New DataObjectV322.Device.Address.CGroupAbbrCollection

            For Each v5211CGroupAbbr As DataObjectV5211.Device.Address.CGroupAbbr In sourceList
                distList.Add(Convert(v5211CGroupAbbr))
            Next

            Return distList
        End Function

        ''' <summary>
        ''' Copies the group members explicitly after SetDefault(True); any member not assigned here
        ''' keeps its default.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CGroupAbbr) As DataObjectV322.Device.Address.CGroupAbbr
            Dim dest As DataObjectV322.Device.Address.CGroupAbbr = New DataObjectV322.Device.Address.CGroupAbbr

            dest.SetDefault(True)

            With dest
                .GroupAbbrNo = source.GroupAbbrNo
                .Name = source.Name
                .SendGroup = source.SendGroup
                ' A new list is built, not the source's reused. The strings are added in source
                ' order with duplicates kept, and an empty source gives an empty list.
                .AbbrNoList = New DataObjectV322.Device.Address.Parameter.CAbbrNoList
                For Each instData As String In source.AbbrNoList
                    .AbbrNoList.Add(instData)
                Next
                .Model = source.Model
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

    End Class

    Public Class CProgramKey

        ''' <summary>
        ''' 振変換
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CProgramKeyCollection) As DataObjectV322.Device.Address.CProgramKeyCollection

            Dim distList As DataObjectV322.Device.Address.CProgramKeyCollection
            distList = New DataObjectV322.Device.Address.CProgramKeyCollection

            For Each v5211CProgramKey As DataObjectV5211.Device.Address.CProgramKey In sourceList
                distList.Add(Convert(v5211CProgramKey))
            Next

            Return distList
        End Function

        ''' <summary>
        ''' Uses the same default, transfer and edit-flag order as the single-item CAbbr Convert.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CProgramKey) As DataObjectV322.Device.Address.CProgramKey
            Dim dest As DataObjectV322.Device.Address.CProgramKey = New DataObjectV322.Device.Address.CProgramKey

            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CType(dest, Object))

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function


    End Class


End Namespace
