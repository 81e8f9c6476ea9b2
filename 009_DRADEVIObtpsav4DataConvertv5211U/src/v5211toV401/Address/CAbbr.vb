' Converts address-book abbreviation entries from the V5211 data objects to the V401 ones, either
' by copying each field by hand or by reflection. CreateCollection and MoveCollection both filter
' source entries with IsEnableSendMode and pass each kept entry to ConvertItem, which fills a new
' or given V401 entry field by field. MoveCollection does not build a new list; it reuses slots in
' an existing V401 list whose flags mark them as appended or deleted, and each slot keeps its own
' AbbrNo. The Convert overloads copy every entry without filtering, using CTransferByReflection,
' and every path sets EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter
Imports System.Collections.Generic

Namespace v5211toV401.Address
Public Class CAbbr

#Region "Collectionconverter"
    ''' <summary>
    ''' Builds a new V401 list that holds only the entries whose send mode passes IsEnableSendMode,
    ''' in source order; an empty source gives an empty list.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV401.Device.Address.CAbbrCollection
        Dim Destlist As New DataObjectV401.Device.Address.CAbbrCollection()
        For Each source As DataObjectV5211.Device.Address.CAbbr In sourceList
            If (IsEnableSendMode(source) = True) Then
                ' Passing Nothing makes ConvertItem create a fresh V401 entry for each kept source
                ' entry.
                Destlist.Add(ConvertItem(source, Nothing))
            End If
        Next
        Return Destlist
    End Function

    ''' <summary>
    ''' Overwrites existing V401 entries in place and returns how many were filled. Only positions
    ''' from intStartIndex onward whose EditFlag is Appended or Deleted are reused, in index order.
    ''' Source entries are taken in order when their flag is Registered, Modified or Deleted and
    ''' their send mode passes. For example, with intStartIndex 2, Appended at 2 and Deleted at 4,
    ''' the free slots are 2 and 4: the first qualifying source entry goes to 2, the second to 4, a
    ''' third ends the loop, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection, _
                                           ByRef destList As DataObjectV401.Device.Address.CAbbrCollection, _
                                           ByVal intStartIndex As Integer) As Integer
        Dim intEditIndex As Integer() = Nothing
        Dim intCount As Integer = 0
        Dim intSouIndex As Integer = 0
        ' When intStartIndex is past the last index, nothing is scanned and 0 is returned.
        If intStartIndex <= destList.Count - 1 Then
            ' Collects the indices of reusable slots; the array grows by one element per match
            ' through ReDim Preserve and stays Nothing when nothing matches.
            For i As Integer = intStartIndex To destList.Count - 1
                Select Case destList.Item(i).EditFlag

                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                        ReDim Preserve intEditIndex(intCount)
                        intEditIndex(intCount) = i
                        intCount = intCount + 1
                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                        ReDim Preserve intEditIndex(intCount)
                        intEditIndex(intCount) = i
                        intCount = intCount + 1
                End Select
            Next
            ' With no free slots, nothing is converted and 0 is returned.
            If intCount > 0 Then
                For Each source As DataObjectV5211.Device.Address.CAbbr In sourceList
                    Select Case source.EditFlag
                        Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                            If (IsEnableSendMode(source) = True) Then
                                ' Source entries beyond the number of free slots are dropped.
                                If intSouIndex >= intCount Then Exit For
                                ' AbbrNo is saved before ConvertItem and restored after it,
                                ' because ConvertItem overwrites it with the source number. This
                                ' way each slot keeps its own number while taking the source's
                                ' other fields.
                                Dim strAbbrNo As String = destList.Item(intEditIndex(intSouIndex)).AbbrNo
                                ConvertItem(source, destList.Item(intEditIndex(intSouIndex)))
                                destList.Item(intEditIndex(intSouIndex)).AbbrNo = strAbbrNo
                                intSouIndex = intSouIndex + 1
                            End If
                        ' Source entries with any other flag are skipped and use no slot.
                        Case Else
                            Continue For
                    End Select


                Next
            End If



        End If
        ' intSouIndex counts the slots filled, so it is never more than the number of free slots
        ' found.
        Return intSouIndex
    End Function

    ''' <summary>
    ''' Returns False only when the source send mode is NotRegistered, and True for every other
    ''' mode.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV5211.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode
            Case DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False

            Case Else
                Return True

        End Select
    End Function
#End Region

#Region "Itemconverter"

    ''' <summary>
    ''' Copies a V5211 entry onto dest field by field and returns it. When dest is Nothing, a new
    ''' entry is made, and because dest is ByRef the caller's variable also receives it. The nested
    ''' With blocks write into the sub-objects dest already holds rather than replacing them, so any
    ''' member of those sub-objects not listed here keeps its earlier value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.Address.CAbbr, ByRef dest As DataObjectV401.Device.Address.CAbbr) As DataObjectV401.Device.Address.CAbbr
        If dest Is Nothing Then
            dest = New DataObjectV401.Device.Address.CAbbr
        End If
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse

            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is not taken from the source; each call replaces it with a new object
            ' reset to its defaults.
            .ReferLicence = New DataObjectV401.Device.Address.Parameter.CReferLicence()
            .ReferLicence.SetDefault()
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

                        ' After Line is copied, CommLine is forced to "None" when the source Line
                        ' is "Line3" or "Line4". The source Line must
                        ' be non-null, because Equals is called on it.
                        If (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")) Then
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
                '37G(ヨーロッパ37Kレイアウト対応ZZ_004) Start ---------------------------------------------------------------
                With .IfaxMode
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        'start--------------M1_005---------------------'
                        'iFAX解像度選択拡張
                        With .ResolutionCapability
                            ' The source holds these resolution flags as strings, and
                            ' ChengeBoolean turns each one into a Boolean.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With
                        'end----------------M1_005---------------------'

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
                '37G(ヨーロッパ37Kレイアウト対応ZZ_004) End -----------------------------------------------------------------
            End With
            ' The V5211 edit flag is mapped to the V401 one through CCommon.GetEditFlag rather
            ' than copied directly.
            .EditFlag = v5211toV401.Common.CCommon.GetEditFlag(source.EditFlag)

        End With


        Return dest
    End Function

    ''' <summary>
    ''' Returns False for an empty string, and also for Nothing, because VB string comparison treats
    ''' Nothing as equal to "". Any other value goes through CBool, so "True" or "False" convert,
    ''' and text that cannot be read as a Boolean raises InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else

            Return CBool(strParam)

        End If
    End Function

#End Region

#Region "核コンバータ"
    ''' <summary>
    ''' Converts every entry with no send-mode filtering, so the result keeps the source's order and
    ''' count.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV401.Device.Address.CAbbrCollection
        Dim Destlist As New DataObjectV401.Device.Address.CAbbrCollection()
        For Each source As DataObjectV5211.Device.Address.CAbbr In sourceList

            Destlist.Add(Convert(source))

        Next

        Return Destlist
    End Function

    ''' <summary>
    ''' Builds one entry by reflection instead of using ConvertItem's hand-written copy.
    ''' </summary>
    Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CAbbr) As DataObjectV401.Device.Address.CAbbr

        Dim dest As New DataObjectV401.Device.Address.CAbbr()
        ' Defaults are set first, and Transfer then copies the source's values over them.
        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(dest))
        ' EditFlag is set after Transfer, so the mapped value replaces whatever Transfer put
        ' there.
        dest.EditFlag = v5211toV401.Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest


    End Function
#End Region
End Class
End Namespace
