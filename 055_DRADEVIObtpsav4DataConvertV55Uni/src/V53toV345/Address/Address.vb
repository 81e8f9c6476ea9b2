' Converts address-book data from the V53 data objects to the V345 ones, for CAbbr entries,
' CGroupAbbr groups and CProgramKey entries. CAbbr has two paths. The hand-written member copy
' ConvertItem is used by CreateCollection and MoveCollection, and both skip entries whose send
' mode is SMB, WebDav or NotRegistered. The reflection-based Convert overloads take every entry
' instead. MoveCollection overwrites reusable rows already in a destination list instead of
' appending, and every item conversion sets the V345 edit flag last through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV345.Common

Namespace V53toV345.Address

    ''' <summary>
    ''' All members are Shared and keep no state between calls, so the methods can be called in any
    ''' order.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Builds a fresh V345 collection holding one newly converted item, in source order, for
        ''' each source entry that passes IsEnableSendMode. Filtered entries are dropped, so the
        ''' result can be shorter than sourceList, and an empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV345.Device.Address.CAbbrCollection
            CreateCollection = New DataObjectV345.Device.Address.CAbbrCollection()
            For Each targetObj As DataObjectV53.Device.Address.CAbbr In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a new V345 item
                ' for each entry.
                If IsEnableSendMode(targetObj) Then CreateCollection.Add(ConvertItem(targetObj, Nothing))

            Next

        End Function

        ''' <summary>
        ''' Overwrites existing destination rows instead of adding new ones, and returns how many
        ''' rows were overwritten. The slots are the rows from intStartIndex onward whose EditFlag
        ''' is Modified or Registered. They are filled in order from source entries that are
        ''' Registered, Modified or Deleted and pass IsEnableSendMode. Example: intStartIndex is 2
        ''' and rows 2 to 4 are Modified, other and Registered, so the slots are {2, 4}. If the
        ''' source holds a Registered SMB entry, then a Modified entry, then a Deleted entry of
        ''' another mode, the SMB one is skipped, the next two go to rows 2 and 4, and 2 is
        ''' returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection,
                                              ByRef destList As DataObjectV345.Device.Address.CAbbrCollection,
                                              ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim updateCount As Integer
            Dim indexs As Integer() = Nothing
            updateCount = 0
            Dim moveCount As Integer = 0

            'update行のインデックスを保持
            If intStartIndex <= (destList.Count - 1) Then
                For i = intStartIndex To destList.Count - 1
                    ' Modified and Registered have empty branches, so they fall out of the Select
                    ' and reach the index recording below. Every other flag skips the row.
                    Select Case destList(i).EditFlag
                        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case Else
                            Continue For
                    End Select
                    'Add update line index
                    ReDim Preserve indexs(updateCount)
                    indexs(updateCount) = i
                    updateCount = updateCount + 1

                Next

                ' With no reusable row, the source list is not scanned at all and 0 is returned.
                If updateCount > 0 Then
                    'source listから設定可能対象行の転送
                    For Each targetObj As DataObjectV53.Device.Address.CAbbr In sourceList
                        ' Source entries with any other edit flag are neither converted nor given
                        ' a slot.
                        Select Case targetObj.EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered,
                                DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified,
                                DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted

                                If IsEnableSendMode(targetObj) Then
                                    ' The existing row object is passed, so ConvertItem writes
                                    ' into it instead of allocating a new one. Members that
                                    ' ConvertItem does not set keep the row's old values.
                                    ConvertItem(targetObj, destList(indexs(moveCount)))
                                    moveCount = moveCount + 1
                                    ' Stops once every slot is filled, so any further eligible
                                    ' source entries are ignored. If the source runs out first,
                                    ' the remaining slots keep their old contents and the return
                                    ' value is below updateCount.
                                    If moveCount >= updateCount Then Exit For
                                End If
                        End Select
                    Next
                End If
            End If

            Return moveCount
        End Function

        ''' <summary>
        ''' Returns False for the SMB, WebDav and NotRegistered send modes, which CreateCollection
        ''' and MoveCollection therefore never convert. Any other value of WhatIsMySendMode returns
        ''' True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV53.Device.Address.CAbbr) As Boolean


            Select Case source.WhatIsMySendMode()
                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.SMB, DataObjectV53.Device.Common.CEnumDefine.SendModeType.WebDav, DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Copies a V53 CAbbr member by member into dest and returns that same object. When dest is
        ''' Nothing it is allocated first, and because dest is ByRef, a caller's Nothing variable
        ''' receives the new object too. Nested objects such as SendConfiguration and
        ''' FaxConfiguration are written into as dest already holds them; only ReferLicence is
        ''' replaced with a new object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As DataObjectV345.Device.Address.CAbbr) As DataObjectV345.Device.Address.CAbbr

            If dest Is Nothing Then dest = New DataObjectV345.Device.Address.CAbbr()
            With dest
                '共通------------------------------------------------------------------
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is rebuilt rather than copied: the mode is forced to "Level" and
                ' the group number to "0", so only the source's possible level is carried over.
                ' CGroupAbbr.Convert copies all three members instead.
                .ReferLicence = New DataObjectV345.Device.Address.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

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


                    ' The settings of every send mode are copied, SMB and WebDav included,
                    ' whichever mode SendMode selects.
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

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' SmimeSetting is written in place member by member, while SmimeData is
                        ' assigned as a whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData


                    End With
                End With

                '-----fax configuration-----
                With .FaxConfiguration
                    '（GR11対応 No.1176～1183)
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' Equals is called on the source Line, so that value must not be
                            ' Nothing here. Line itself is copied unchanged, and a source value of
                            ' Line3 or Line4 additionally sets this CommLine object's own CommLine
                            ' member to "None".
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
                        ' The timer's enable flag and its hour and minute are copied as they are,
                        ' with no range checks.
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
                                ' The source resolution flags are strings, and ChengeBoolean turns
                                ' each into a Boolean, with an empty string meaning False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            'ADD 2012/09/27 Custom_Baseline0926の修正
                            With .PaperCapability
                                ' Unlike the resolution flags, the paper width flags are assigned
                                ' directly, without ChengeBoolean.
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            'ADD 2012/09/27 Custom_Baseline0926の修正

                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With
                '------------------------------------------------------------------

                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest
        End Function

        ''' <summary>
        ''' An empty string, and also Nothing because it equals "" in a Visual Basic string
        ''' comparison, gives False. Other text goes through CBool, so "True" and "False" parse by
        ''' name and numeric text is True unless zero: "0" gives False and "1" gives True. Any other
        ''' text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then Return False Else Return CBool(strParam)

        End Function

        ''' <summary>
        ''' CAbbrCollectionをDataObjectV345.Device.Address.CAbbrCollectionに変換する
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV345.Device.Address.CAbbrCollection

            Convert = New DataObjectV345.Device.Address.CAbbrCollection()

            ' Unlike CreateCollection, no send-mode filter applies here: every source entry yields
            ' one item, in order, through the reflection-based overload.
            For Each targetObj As DataObjectV53.Device.Address.CAbbr In sourceList
                Convert.Add(CAbbr.Convert(targetObj))
            Next

        End Function

        ''' <summary>
        ''' CAbbrをDataObjectV345.Device.Address.CAbbrに変換する
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr) As DataObjectV345.Device.Address.CAbbr

            Dim ret As New DataObjectV345.Device.Address.CAbbr()
            ' Defaults are applied first, so any member the transfer leaves alone keeps the value
            ' SetDefault gave it.
            ret.SetDefault(True)

            Dim retObj As Object = ret
            CTransferByReflection.Transfer(source, retObj)
            ' EditFlag is assigned after the transfer, so the converted flag replaces whatever the
            ' transfer may have written there.
            ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return ret
        End Function

    End Class

    Public Class CGroupAbbr

        ''' <summary>
        ''' Converts every group in source order, one result per entry, with no filtering.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) As DataObjectV345.Device.Address.CGroupAbbrCollection

            Convert = New DataObjectV345.Device.Address.CGroupAbbrCollection()

            For Each targetObj As DataObjectV53.Device.Address.CGroupAbbr In sourceList
                Convert.Add(CGroupAbbr.Convert(targetObj))
            Next

        End Function

        ''' <summary>
        ''' Builds a defaulted V345 group and copies its members explicitly rather than by
        ''' reflection.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr) As DataObjectV345.Device.Address.CGroupAbbr

            Dim ret As New DataObjectV345.Device.Address.CGroupAbbr()
            ret.SetDefault(True)

            ret.GroupAbbrNo = source.GroupAbbrNo
            ret.Name = source.Name
            ret.SendGroup = source.SendGroup
            ' A fresh list replaces whatever SetDefault placed there. Numbers are appended in
            ' source order with duplicates kept, and an empty source list leaves it empty.
            ret.AbbrNoList = New DataObjectV345.Device.Address.Parameter.CAbbrNoList()

            For Each targetAbbrNo As String In source.AbbrNoList
                ret.AbbrNoList.Add(targetAbbrNo)
            Next
            ret.Model = source.Model
            ' All three licence members are copied as they are, unlike CAbbr.ConvertItem, which
            ' forces the mode and the group number.
            ret.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            ret.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            ret.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return ret
        End Function
    End Class

    Public Class CProgramKey

        ''' <summary>
        ''' Converts every program key in source order, one result per entry, with no filtering.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) As DataObjectV345.Device.Address.CProgramKeyCollection

            Convert = New DataObjectV345.Device.Address.CProgramKeyCollection()

            For Each targetObj As DataObjectV53.Device.Address.CProgramKey In sourceList
                Convert.Add(CProgramKey.Convert(targetObj))
            Next

        End Function

        ''' <summary>
        ''' Follows the same steps as CAbbr.Convert: defaults first, then the reflection transfer,
        ''' then the edit flag last so it overrides any transferred value.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey) As DataObjectV345.Device.Address.CProgramKey

            Dim retObj As Object
            Dim ret As New DataObjectV345.Device.Address.CProgramKey()
            ret.SetDefault(True)

            retObj = ret
            CTransferByReflection.Transfer(source, retObj)
            ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return ret
        End Function

    End Class
End Namespace
