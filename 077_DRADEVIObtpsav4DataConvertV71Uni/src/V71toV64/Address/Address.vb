' Converts V71 address data into the V64 model for three kinds of entry: CAbbr, CGroupAbbr and
' CProgramKey. For CAbbr, CreateCollection and MoveCollection drop entries whose send mode is
' NotRegistered. They map each remaining entry field by field through ConvertItem, either into a
' new collection or into reusable slots of an existing one. The Convert overloads of all three
' classes follow a separate path: each builds a defaulted V64 object, fills it (by reflection for
' CAbbr and CProgramKey, by explicit copy for CGroupAbbr) and converts every source entry without
' filtering. On each path the edit flag is translated last through CCommon.GetEditFlag.
Imports V64 = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports V64Common = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common
Imports V71Common = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV64.Common


Namespace V71toV64.Address
    ''' <summary>
    ''' Converts address book entries from the V71 model to the V64 model, either into a new
    ''' collection or into free slots of an existing one.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' Entries rejected by IsEnableSendMode are dropped, so the result can be shorter than
        ''' sourceList. Edit flags play no part in this method.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V71.CAbbrCollection) As V64.CAbbrCollection
            Dim retList As New V64.CAbbrCollection()

            For Each source As V71.CAbbr In sourceList
                If (IsEnableSendMode(source)) Then
                    retList.Add(ConvertItem(source, Nothing))
                End If
            Next

            Return retList
        End Function

        ''' <summary>
        ''' Returns the number of destination slots overwritten from intStartIndex on. destList is
        ''' ByRef, but only its existing items are changed; nothing is added, removed or reassigned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V71.CAbbrCollection _
                                              , ByRef destList As V64.CAbbrCollection _
                                              , ByVal intStartIndex As Integer) As Integer

            Dim intIndex As Integer
            ' Holds the indices, from intStartIndex on, of destination slots that may be
            ' overwritten. It grows by one element per match with ReDim Preserve, so intTotalCount
            ' always equals its length.
            Dim lstEnable() As Integer = Nothing

            '○置き換えデータ
            Dim intTotalCount As Integer = 0

            '○現在の置き換え出来たデータNo
            Dim intDestIndex As Integer = 0


            ' When intStartIndex is not below destList.Count, nothing is written and 0 is
            ' returned.
            If intStartIndex < destList.Count Then


                For intIndex = intStartIndex To destList.Count - 1
                    ' Here the reusable slots are those flagged Appended or Registered, unlike the
                    ' user conversion. Example: flags Registered, Deleted, Appended at indices 0
                    ' to 2 with intStartIndex 0 give lstEnable {0, 2}.
                    Select Case destList(intIndex).EditFlag

                        Case V64Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve lstEnable(intTotalCount)
                            lstEnable(intTotalCount) = intIndex
                            intTotalCount = intTotalCount + 1
                        Case V64Common.CEnumDefine.EEditFlag.Registered
                            ReDim Preserve lstEnable(intTotalCount)
                            lstEnable(intTotalCount) = intIndex
                            intTotalCount = intTotalCount + 1
                    End Select
                Next

                If intTotalCount > 0 Then

                    For Each source As V71.CAbbr In sourceList
                        ' A source entry is written only if its flag is Appended, Modified or
                        ' Registered and its send mode passes IsEnableSendMode. Any other entry
                        ' uses no slot.
                        Select Case source.EditFlag

                            Case V71Common.CEnumDefine.EEditFlag.Appended, V71Common.CEnumDefine.EEditFlag.Modified, V71Common.CEnumDefine.EEditFlag.Registered
                                If IsEnableSendMode(source) Then
                                    '表示可能なBOXNo
                                    If intDestIndex >= intTotalCount Then Exit For
                                    ' Entries fill the slots in lstEnable order, and the loop
                                    ' stops once every slot is used. Continuing the example, three
                                    ' qualifying source entries write the first two into slots 0
                                    ' and 2, and the method returns 2.
                                    ConvertItem(source, destList(lstEnable(intDestIndex)))
                                    intDestIndex = intDestIndex + 1
                                End If
                        End Select
                    Next

                End If

            End If

            Return intDestIndex

        End Function

        ''' <summary>
        ''' Returns False only when WhatIsMySendMode reports NotRegistered, and True for every other
        ''' send mode.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As V71.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case V71Common.CEnumDefine.SendModeType.NotRegistered
                    Return False

                Case V71Common.CEnumDefine.SendModeType.NotRegistered
                    Return False

                Case V71Common.CEnumDefine.SendModeType.NotRegistered
                    Return False

                Case Else
                    Return True
            End Select
        End Function

        Public Shared Function ConvertItem(ByVal source As V71.CAbbr _
                                           , ByRef dest As V64.CAbbr) As V64.CAbbr
            ' A Nothing dest gets a new V64 CAbbr; otherwise the given object is overwritten in
            ' place and returned. Nested destination objects such as SendConfiguration and
            ' FaxConfiguration are written through With, so they must already exist on dest.
            If (dest Is Nothing) Then
                dest = New V64.CAbbr()
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is always replaced with a new object. UseReferLicence is fixed to
                ' "Level" and ReferGroupNo to "0", and only ReferPossibleLevel comes from the
                ' source.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.Parameter.CReferLicence()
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
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        ' Every per-mode block (FTP, SMB, box, fax, WebDAV and the rest) is copied
                        ' whatever the entry's SendMode is, so settings for modes the entry does
                        ' not use are carried over too.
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
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                ' Fax settings, including the Ifax capability below, are copied from the source
                ' for every entry, not only for fax addresses.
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
                    ' The V71 resolution flags are strings, while the V64 ones are Booleans, so
                    ' each is converted through ChengeBoolean.
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                'Boolean変換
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
                ' The edit flag is mapped last, so the V64 flag always reflects the source flag,
                ' whether dest was new or passed in.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' An empty string gives False, and so does Nothing, which VB compares equal to "".
        ''' Anything else goes to CBool: "True" and "False" convert in any letter case, a numeric
        ''' string gives True unless it is zero (so "0" gives False), and other text throws
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            '内容が空白場合はfasleにする
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Unlike CreateCollection, this converts every entry, including those whose send mode is
        ''' NotRegistered.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As V71.CAbbrCollection) As V64.CAbbrCollection
            Dim retList As New V64.CAbbrCollection()

            For Each source As V71.CAbbr In sourceList
                retList.Add(Convert(source))
            Next

            Return retList
        End Function

        Public Shared Function Convert(ByVal source As V71.CAbbr) As V64.CAbbr
            Dim dest As New V64.CAbbr()
            ' Defaults are set before the reflection transfer, so any member the transfer does not
            ' write keeps its default. The edit flag is overwritten afterwards, so the CCommon
            ' mapping is the final value rather than whatever the transfer copied.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class


    ''' <summary>
    ''' グループ短縮クラスです。
    ''' </summary>
    Public Class CGroupAbbr


        Public Overloads Shared Function Convert(ByVal sourceList As V71.CGroupAbbrCollection _
                                               ) As V64.CGroupAbbrCollection
            ' Every group entry is converted in source order, with no filtering by send mode or
            ' edit flag.
            Dim retList As New V64.CGroupAbbrCollection()


            For Each source As V71.CGroupAbbr In sourceList
                retList.Add(Convert(source))
            Next

            Return retList
        End Function


        Public Overloads Shared Function Convert(ByVal source As V71.CGroupAbbr _
                                               ) As V64.CGroupAbbr

            Dim dest As New V64.CGroupAbbr()

            ' After the defaults are set, all three ReferLicence fields are copied from the
            ' source, unlike CAbbr.ConvertItem, which fixes two of them.
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new AbbrNoList is built and each number string is added in source order, so the
            ' destination does not share the source list object.
            dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.Parameter.CAbbrNoList()
            For Each OneAbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(OneAbbrNo)
            Next

            dest.Model = source.Model
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class


    ''' <summary>
    ''' プログラムキークラスです。
    ''' </summary>
    Public Class CProgramKey

        Public Overloads Shared Function Convert(ByVal sourceList As V71.CProgramKeyCollection _
                                               ) As V64.CProgramKeyCollection
            ' Every program key is converted in source order, with no filtering.
            Dim retList As New V64.CProgramKeyCollection()

            For Each source As V71.CProgramKey In sourceList
                retList.Add(Convert(source))
            Next

            Return retList
        End Function


        Public Overloads Shared Function Convert(ByVal source As V71.CProgramKey _
                                               ) As V64.CProgramKey
            Dim dest As New V64.CProgramKey()


            ' Follows the same order as CAbbr.Convert: defaults first, then the reflection
            ' transfer, then the mapped edit flag, which overrides anything the transfer wrote to
            ' EditFlag.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))


            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function


    End Class

End Namespace
