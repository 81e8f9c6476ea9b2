' Converts V53 address-book data back into V42 objects: abbreviated dial entries through CAbbr,
' group entries through CGroupAbbr and program keys through CProgramKey. CAbbr has two separate
' paths. CreateCollection, MoveCollection and ConvertItem copy fields explicitly and drop entries
' whose send mode is box, fax or SIP fax. The Convert overloads keep every entry and fill it
' through SetDefault and then CTransferByReflection. Every per-item conversion translates the edit
' flag last with CCommon.GetEditFlag. MoveCollection overwrites existing V42 slots instead of
' appending and reports how many it filled.
Option Explicit On

Imports System.Text

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V53toV42.Common
Imports K = DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V53toV42.Address
    Public Class CAbbr
        ''' <summary>
        ''' Builds a new V42 collection holding only the entries that IsEnableSendMode accepts, each
        ''' converted into a new object, in source order. Example: three source entries, one of
        ''' which uses fax, give a two-entry result. An empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As K.Device.Address.CAbbrCollection

            Dim Col As K.Device.Address.CAbbrCollection = New K.Device.Address.CAbbrCollection
            For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) Then
                    Col.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return Col

        End Function
        ''' <summary>
        ''' Writes source entries over existing destination entries from intStartIndex on, instead
        ''' of appending. Returns the number of entries written. Returns 0 when intStartIndex is not
        ''' below destList.Count or no destination slot qualifies.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As K.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Array holds the reusable destination positions and IndexOfSend is how many there
            ' are. intDestIndex counts the slots filled so far and becomes the return value.
            Dim intInsertCount As Integer = 0
            Dim Array() As Integer = Nothing
            Dim IndexOfSend As Integer = 0
            Dim intDestIndex As Integer = 0

            If intStartIndex < destList.Count Then
                ' Reusable slots are those flagged Modified or Registered, collected in ascending
                ' order; other flags are skipped. Example: Count 4, intStartIndex 1, and flags at
                ' 1..3 of Registered, Appended, Modified give slots 1 and 3.
                For IndexofDest As Integer = intStartIndex To destList.Count - 1
                    With destList.Item(IndexofDest)
                        Select Case .EditFlag
                            Case K.Device.Common.CEnumDefine.EEditFlag.Modified, K.Device.Common.CEnumDefine.EEditFlag.Registered
                                ReDim Preserve Array(IndexOfSend)
                                Array(IndexOfSend) = IndexofDest
                                IndexOfSend += 1
                            Case Else
                                Continue For
                        End Select
                    End With
                Next

                ' When no slot qualifies, the source list is never read and 0 is returned.
                If IndexOfSend > 0 Then
                    ' A source qualifies when it is flagged Appended, Modified or Registered and
                    ' its send mode is allowed; each qualifying source takes the next slot. A
                    ' rejected source uses no slot. Continuing the example, sources Modified with
                    ' fax, Appended, Registered, Modified skip the fax entry and fill slots 1 and
                    ' 3. The loop then exits on the fourth source, and 2 is returned.
                    For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                                If IsEnableSendMode(source) Then
                                    If intDestIndex >= IndexOfSend Then Exit For
                                    ' ConvertItem writes into the slot item itself, so its return
                                    ' value is not needed. Slot items flagged neither Modified nor
                                    ' Registered are never touched.
                                    ConvertItem(source, destList(Array(intDestIndex)))
                                    intDestIndex += 1
                                End If
                            Case Else
                                Continue For
                        End Select
                    Next
                End If

            End If

            Return intDestIndex
        End Function

        ''' <summary>
        ''' Send modes Box, Fax and SipFax are rejected; every other value of the enumeration is
        ''' accepted.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV53.Device.Address.CAbbr) As Boolean
            Dim send_mode As CEnumDefine.SendModeType = source.WhatIsMySendMode()
            Select Case send_mode
                Case CEnumDefine.SendModeType.Box, CEnumDefine.SendModeType.Fax, CEnumDefine.SendModeType.SipFax
                    Return False
                Case Else
                    Return True
            End Select
        End Function
        ''' <summary>
        ''' Copies a V53 entry field by field into dest, creating dest when it is Nothing; because
        ''' dest is ByRef, the caller's variable receives the new object. Every nested source object
        ''' read below must be non-Nothing, and dest's nested objects are written into in place.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As K.Device.Address.CAbbr) As K.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New K.Device.Address.CAbbr
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' A new refer licence replaces dest's existing one and is always level based.
                ' UseReferLicence is fixed at "Level" and the group number at "0", so only
                ' ReferPossibleLevel comes from the source.
                .ReferLicence = New K.Device.Address.Parameter.CReferLicence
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
                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' Line is copied first. For "Line3" or "Line4", the CommLine member of
                            ' this line setting is then set to "None", while Line keeps the source
                            ' value. Equals is called on the source Line, so Line must not be
                            ' Nothing here.
                            If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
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
                                ' The V53 resolution flags are strings, and ChengeBoolean turns
                                ' each into the V42 Boolean. For example, "True" gives True and ""
                                ' gives False.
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
                ' The edit flag is mapped between the two versions' enumerations rather than
                ' copied, and it is written after every other field.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function
        ''' <summary>
        ''' An empty string returns False, and so does Nothing, because VB compares Nothing as equal
        ''' to "". Other text goes through CBool, which accepts "True" or "False" in any case and
        ''' numeric strings (non-zero is True). CBool throws InvalidCastException for anything else.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If
            Return CBool(strParam)
        End Function

        ''' <summary>
        ''' Converts every entry with the item-level Convert below. Unlike CreateCollection, it
        ''' applies no send-mode filter, so box and fax entries are kept.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As K.Device.Address.CAbbrCollection
            Dim Col As New K.Device.Address.CAbbrCollection
            For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                Dim dest As K.Device.Address.CAbbr
                dest = CAbbr.Convert(source)
                Col.Add(dest)
            Next
            Return Col
        End Function

        ''' <summary>
        ''' SetDefault(True) runs first, so any member the transfer does not write keeps its
        ''' default. CTransferByReflection.Transfer then fills dest from source. EditFlag is set
        ''' afterwards so that the mapped flag replaces whatever the transfer put there.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr) As K.Device.Address.CAbbr
            Dim dest As New K.Device.Address.CAbbr
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class

    Public Class CGroupAbbr
        ''' <summary>
        ''' Converts each group entry in order into a new V42 object; an empty source gives an empty
        ''' collection.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) As K.Device.Address.CGroupAbbrCollection
            Dim Col As New K.Device.Address.CGroupAbbrCollection
            For Each source As DataObjectV53.Device.Address.CGroupAbbr In sourceList
                Dim dest As K.Device.Address.CGroupAbbr
                dest = CGroupAbbr.Convert(source)
                Col.Add(dest)
            Next
            Return Col
        End Function

        ''' <summary>
        ''' Copies a group entry explicitly after SetDefault(True). All three refer-licence values
        ''' come from the source, unlike CAbbr.ConvertItem, which fixes them to a level-based
        ''' setting.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr) As K.Device.Address.CGroupAbbr
            Dim dest As New K.Device.Address.CGroupAbbr
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' The number list is rebuilt as a new list holding every source number in the same
            ' order, including any duplicates.
            dest.AbbrNoList = New K.Device.Address.Parameter.CAbbrNoList
            For Each abbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(abbrNo)
            Next
            dest.Model = source.Model
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class

    Public Class CProgramKey
        ''' <summary>
        ''' Converts each program key in order with the item-level Convert below and returns the
        ''' filled V42 collection.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) As DataObjectV42.Device.Address.CProgramKeyCollection
            Dim Col As New K.Device.Address.CProgramKeyCollection
            For Each source As DataObjectV53.Device.Address.CProgramKey In sourceList
                Dim dest As K.Device.Address.CProgramKey
                dest = CProgramKey.Convert(source)
                Col.Add(dest)
            Next
            Return Col
        End Function

        ''' <summary>
        ''' Follows the same steps as CAbbr.Convert: defaults first, then the transfer helper, then
        ''' the mapped edit flag. The flag must come after the transfer for its value to stand.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey) As DataObjectV42.Device.Address.CProgramKey
            Dim dest As New K.Device.Address.CProgramKey
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
