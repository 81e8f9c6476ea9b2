' Converts address-book abbreviation entries from the V66 data model into the V72 model, either
' member by member or by reflection. CreateCollection and MoveCollection both screen sources with
' IsEnableSendMode and map each accepted item through ConvertItem. The first builds a new
' collection, and the second writes into reusable slots of an existing one. ConvertItem fills a
' new or caller-supplied V72 item, using ChengeBoolean to turn text resolution flags into
' Booleans. The Convert overloads take a separate path: each item is reset with SetDefault, copied
' by CTransferByReflection, then given a mapped EditFlag, with no send-mode screening.
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device

Namespace V66toV72.Address
Public Class CAbbr
    ''' <summary>
    ''' Builds a new V72 collection that holds only the sources whose send mode passes
    ''' IsEnableSendMode, in source order. An empty source list yields an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As V66.Address.CAbbrCollection) As V72.Address.CAbbrCollection
        Dim dest As New V72.Address.CAbbrCollection
        For Each source As V66.Address.CAbbr In sourceList
            If IsEnableSendMode(source) = True Then
                ' Passing Nothing makes ConvertItem allocate the destination item, so every entry
                ' added here is a new object.
                dest.Add(CAbbr.ConvertItem(source, Nothing))
            End If
        Next
        Return dest
    End Function

    ''' <summary>
    ''' Overwrites reusable entries of destList from intStartIndex on with converted sources and
    ''' returns how many were written. A slot is reusable when its EditFlag is Deleted or
    ''' NotRegistered. A source is used when its EditFlag is Registered, Modified or Appended and
    ''' its send mode is enabled. Nothing is appended, so surplus sources are dropped. Example: with
    ''' five dest items, start 2, and items 2 and 4 Deleted, the slots are {2,4}. Sources A
    ''' Registered, B Registered but Smb, C Modified and D Appended put A in slot 2, skip B, put C
    ''' in slot 4, then stop at D, returning 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V66.Address.CAbbrCollection _
                                         , ByRef destList As V72.Address.CAbbrCollection _
                                         , ByVal intStartIndex As Integer) As Integer
        'Collection append or replace
        Dim selectdest() As Integer = Nothing
        ' intCopyCount counts the reusable slots found; intDestIndex counts the slots already
        ' filled and becomes the return value.
        Dim intCopyCount As Integer = 0
        Dim intDestIndex As Integer = 0
        ' A start index at or past the end of destList skips all work and returns 0.
        If intStartIndex < destList.Count Then
            'Dest Index
            For i As Integer = intStartIndex To destList.Count - 1
                'Item Replace
                Select Case destList(i).EditFlag
                    Case V72.Common.CEnumDefine.EEditFlag.Deleted, V72.Common.CEnumDefine.EEditFlag.NotRegistered
                        ' The slot index array grows by one element per match, so it holds the
                        ' indexes in ascending order.
                        ReDim Preserve selectdest(intCopyCount)
                        selectdest(intCopyCount) = i
                        intCopyCount += 1
                End Select
            Next

            'if items replace
            If intCopyCount > 0 Then
                'Collection Items selct
                For Each source As V66.Address.CAbbr In sourceList
                    Select Case source.EditFlag
                        Case V66.Common.CEnumDefine.EEditFlag.Registered, V66.Common.CEnumDefine.EEditFlag.Modified, V66.Common.CEnumDefine.EEditFlag.Appended
                            If CAbbr.IsEnableSendMode(source) = True Then
                                ' Leaves the loop once every reusable slot is filled; later
                                ' sources are not examined.
                                If intDestIndex >= intCopyCount Then
                                    Exit For
                                End If
                                ' ConvertItem copies source.AbbrNo onto the item, so the slot's
                                ' own number is saved here and written back afterwards, keeping
                                ' the destination numbering unchanged.
                                Dim strAbbrNo As String = destList(selectdest(intDestIndex)).AbbrNo
                                CAbbr.ConvertItem(source, destList(selectdest(intDestIndex)))
                                destList(selectdest(intDestIndex)).AbbrNo = strAbbrNo
                                intDestIndex += 1
                            End If
                    End Select
                Next
            End If
        End If
        Return intDestIndex
    End Function

    'Check Send Mode
    Private Shared Function IsEnableSendMode(ByVal source As V66.Address.CAbbr) As Boolean
        ' Sources whose send mode is Smb or NotRegistered are kept out of CreateCollection and
        ' MoveCollection; every other mode is accepted.
        Select Case source.WhatIsMySendMode()
            Case V66.Common.CEnumDefine.SendModeType.Smb, V66.Common.CEnumDefine.SendModeType.NotRegistered, V66.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Copies a V66 abbreviation into dest, creating it first when dest is Nothing. Because dest is
    ''' ByRef, the caller's variable then refers to the new item, which is also returned. An
    ''' existing dest is updated in place: its nested objects other than ReferLicence are reused,
    ''' and only the members assigned below change. SetDefault is not called on this path.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V66.Address.CAbbr, ByRef dest As V72.Address.CAbbr) As V72.Address.CAbbr

        If dest Is Nothing Then
            dest = New V72.Address.CAbbr()
        End If

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            'ReferLicence
            .ReferLicence = New V72.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            'SendConfiguration
            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup

                'NotificationMode
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                End With

                'EmailInfo
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With

                .TargetAddressType = source.SendConfiguration.TargetAddressType

                'AddressInfo
                With .AddressInfo
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode

                    'EmailMode
                    .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                    'FtpServerMode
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

                    'SmbMode
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With

                    'BoxMode
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With

                    'FaxMode
                    .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

                    'IFaxMode
                    .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

                    'SipFaxMode
                    .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                    'IPAddressFaxMode
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With

                    'WebDavMode
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With
                    ' This inner AbbrNo is copied from the source alongside the top-level one;
                    ' MoveCollection restores only the top-level number, so this one keeps the
                    ' source value.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    ' email SMIME setting start:
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    ' email SMIME setting eof

                End With
            End With

            'FaxConfiguration
            With .FaxConfiguration

                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                'CFaxCommonMode
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    'CCommLine
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With

                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                    'CInOutSide 
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With

                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                End With

                'CFaxSendMode
                With .FaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend

                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                    'Timer
                    With .Timer
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                        'TimeAccessValue
                        With .TimeAccessValue

                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
                    End With

                    'TxPWD
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                End With

                'CIfaxMode
                With .IfaxMode
                    'ccapability
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        'resoluition
                        With .ResolutionCapability
                            ' The V66 resolution flags are strings and go through ChengeBoolean,
                            ' while the paper and compression flags below are assigned directly.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With

                        'PaperCapability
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


            'EditFlag
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With

        Return dest
    End Function


    ''' <summary>
    ''' Maps an empty or Nothing string to False and passes anything else to CBool. CBool accepts
    ''' "True" or "False" in any case, or a numeric string, where nonzero gives True. Any other text
    ''' throws InvalidCastException, which aborts the conversion of the whole item.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function


    '-------------------------------------------------------------------------
    '機能　：Convert関数（List）
    '引数　：sourceList: 変換前List(CurrentVersion)
    '戻り値：変換後List(NewVersion)
    '機能説明：List(v1_0)の内容をList(v2_0)の内容にコピーする
    '備考　：
    '-------------------------------------------------------------------------
    Public Shared Function Convert(ByVal sourceList As V66.Address.CAbbrCollection) As V72.Address.CAbbrCollection
        ' Unlike CreateCollection, this converts every source item regardless of send mode,
        ' keeping order and count.
        Dim destList As New V72.Address.CAbbrCollection
        For Each source As V66.Address.CAbbr In sourceList
            destList.Add(CAbbr.Convert(source))
        Next
        Return destList
    End Function

    '-------------------------------------------------------------------------
    '機能　：Convert関数（Parameter）
    '引数　：source: 変換前Parameter(CurrentVersion)
    '戻り値：変換後Parameter(NewVersion)
    '機能説明：Parameter(v1_0)の内容をParameter(v2_0)の内容にコピーする
    '備考　：
    '-------------------------------------------------------------------------
    Public Shared Function Convert(ByVal source As V66.Address.CAbbr) As V72.Address.CAbbr
        ' Defaults are applied before the reflection copy, so members the copy sets overwrite them
        ' and members it does not reach keep their defaults.
        Dim dest As New V72.Address.CAbbr
        dest.SetDefault(True)
        ' EditFlag is assigned after this transfer, so the value mapped by GetEditFlag replaces
        ' whatever the transfer left there.
        CTransferByReflection.Transfer(source, CObj(dest))
        ' from 6.5 start
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        ' from 6.5 end
        Return dest
    End Function

End Class
End Namespace
