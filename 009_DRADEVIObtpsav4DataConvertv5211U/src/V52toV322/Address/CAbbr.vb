' Converts address abbreviation entries between collections of the same data-object type, either
' by building a new collection or by overwriting free slots of an existing one. CreateCollection
' and MoveCollection both filter entries through IsEnableSendMode and then call ConvertItem.
' ConvertItem copies fields one by one, uses ChengeBoolean to turn the string resolution flags
' into booleans, and maps the edit flag through CCommon.GetEditFlag. Convert takes a different
' route: it creates a defaulted object, copies the source into it by reflection, and applies no
' send-mode filter. Every method is Shared and no state is kept between calls.
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V52toV322.Common
Namespace V52toV322.Address
Public Class CAbbr

    ''' <summary>
    ''' Convert address abbr
    ''' </summary>
    ''' <param name="sourceList">Ｓource object</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV5211.Device.Address.CAbbrCollection
        ' Always returns a new collection. An empty source gives an empty result, and entries
        ' whose send mode is NotRegistered are dropped, so the result can be shorter than the
        ' source.
        Dim destList As New DataObjectV5211.Device.Address.CAbbrCollection
        Dim itr As DataObjectV5211.Device.Address.CAbbr
        For Each itr In sourceList

            ' unused do not send
            If IsEnableSendMode(itr) Then
                ' Passing Nothing makes ConvertItem allocate a fresh CAbbr, so the added objects
                ' are new instances and not the source items.
                destList.Add(ConvertItem(itr, Nothing))
            End If
        Next
        Return destList
    End Function
    ''' <summary>
    ''' Move address abbr into free entries of the destination
    ''' </summary>
    ''' <param name="sourceList">source list</param>
    ''' <param name="destList">destination list</param>
    ''' <param name="intStartIndex">start index</param>
    ''' <returns>moved count</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection, ByRef destList As DataObjectV5211.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' The return value is the number of source entries written into free destination slots.
        ' Only the items of destList are changed; nothing is added or removed, so its count stays
        ' the same.
        Dim intIndex As Integer
        Dim intCount As Integer
        ' arrIndex starts as Nothing and grows by one element per free slot. After the scan it
        ' holds the indexes of all free slots in ascending order, and intCount holds its length.
        Dim arrIndex() As Integer = Nothing
        intCount = 0
        Dim intMoveCount As Integer = 0
        Dim itr As DataObjectV5211.Device.Address.CAbbr

        With destList
            ' Runs only when intStartIndex is at most Count - 1. Otherwise nothing is scanned and
            ' 0 is returned.
            If intStartIndex <= .Count - 1 Then
                ''Free entries
                For intIndex = intStartIndex To .Count - 1
                    ' A slot counts as free when its EditFlag is Deleted or NotRegistered. For
                    ' example, with five entries, intStartIndex 1 and entries 2 and 4 free,
                    ' arrIndex becomes {2, 4} and intCount becomes 2.
                    Select Case .Item(intIndex).EditFlag
                        Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            ReDim Preserve arrIndex(intCount)
                            arrIndex(intCount) = intIndex
                            intCount += 1
                    End Select
                Next

                ' When no slot is free the source is never read and 0 is returned.
                If intCount > 0 Then
                    For Each itr In sourceList
                        ' Only source entries flagged Registered, Appended or Modified are
                        ' candidates. Deleted and NotRegistered entries are skipped even if their
                        ' send mode is enabled.
                        Select Case itr.EditFlag
                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' unused do not send
                                If intMoveCount < intCount AndAlso IsEnableSendMode(itr) Then
                                    ' Sendable entries beyond the intCount free slots are not moved,
                                    ' since intMoveCount indexes arrIndex directly. The
                                    ' slot object is written in place, and fields ConvertItem does
                                    ' not copy keep the slot's previous values.
                                    Dim strAbbrNo As String = .Item(arrIndex(intMoveCount)).AbbrNo
                                    ConvertItem(itr, .Item(arrIndex(intMoveCount)))
                                    .Item(arrIndex(intMoveCount)).AbbrNo = strAbbrNo
                                    ' Continuing the example, three sendable source entries fill
                                    ' slots 2 and 4. The third fails the intMoveCount < intCount
                                    ' test, and the method returns 2.
                                    intMoveCount += 1
                                End If
                        End Select
                    Next
                End If
            End If
        End With
        Return intMoveCount
    End Function
    ''' <summary>
    ''' Is enable send mode
    ''' </summary>
    ''' <param name="source">source</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV5211.Device.Address.CAbbr) As Boolean

        Dim sendMode As DataObjectV5211.Device.Common.CEnumDefine.SendModeType
        sendMode = source.WhatIsMySendMode()
        ' The mode comes from the entry's own WhatIsMySendMode. Only NotRegistered yields False;
        ' every other mode counts as sendable and the entry is converted.
        Select Case sendMode

            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function
    ''' <summary>
    '''  Convert item
    ''' </summary>
    ''' <param name="source">source </param>
    ''' <param name="dest">destination</param>
    ''' <returns></returns>
    ''' <remarks></remarks>

    Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.Address.CAbbr, ByRef dest As DataObjectV5211.Device.Address.CAbbr) As DataObjectV5211.Device.Address.CAbbr
        ' When dest is Nothing, a new CAbbr is created and, because dest is ByRef, also handed
        ' back to the caller's variable. Otherwise the given object is filled in place and the
        ' same reference is returned.
        If dest Is Nothing Then
            dest = New DataObjectV5211.Device.Address.CAbbr
        End If
        ' The nested With blocks assign into the sub-objects dest already holds, such as
        ' SendConfiguration and FaxConfiguration, rather than replacing them. Those sub-objects
        ' must therefore be non-Nothing on dest, and any of their members not assigned here keep
        ' the values dest had before.
        With dest
            ''AbbrNo
            .AbbrNo = source.AbbrNo
            ''Name
            .Name = source.Name
            ''SearchKey
            .SearchKey = source.SearchKey
            ''IsWellUse
            .IsWellUse = source.IsWellUse
            ''EnableCommunicationSetting
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ''SendConfiguration
            With .SendConfiguration
                ''SendGroup
                .SendGroup = source.SendConfiguration.SendGroup
                '----NotificationMode------
                With .NotificationMode
                    ''IsNotification
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    '----EmailMode----
                    With .EmailMode
                        ''ToInfo
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With
                '----EmailInfo--------------
                With .EmailInfo
                    ''SubjectNo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    ''ContentsNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                ''Target Address Type
                .TargetAddressType = source.SendConfiguration.TargetAddressType
                '=================================================
                ''A- AddressInfo
                With .AddressInfo
                    ''SendMode 
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode
                    '-----EmailMode---------------
                    With .EmailMode
                        ''ToInfo
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With

                    '----FtpServerMode ---------
                    With .FtpServerMode
                        ''User
                        .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                        ''Password
                        .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                        ''Folder
                        .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                        ''Address
                        .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                        ''PortNo
                        .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                        ''IsProxy
                        .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                        ''IsAnonymous
                        .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                        ''IsPassive
                        .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                    End With

                    '-----SmbMode--------------
                    With .SmbMode
                        ''Host
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        ''User 
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        ''Password
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        ''Folder
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With
                    '-----BoxMode------------
                    With .BoxMode
                        ''Name 
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        ''BoxID
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With
                    '-----FaxMode-----------
                    With .FaxMode
                        ''PhoneNumber
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With
                    '----IfaxMode------
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With
                    '----SipFaxMode------
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With
                    '----IPAddressFaxMode------
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With
                    '----WebDavMode------
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User

                    End With

                    ' The address info's own abbreviation and group numbers and its S/MIME data
                    ' are taken from the source as they are, with no renumbering.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With

            ''FaxConfiguration
            With .FaxConfiguration
                ''NetworkFaxMode
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                ''FaxCommonMode
                With .FaxCommonMode
                    ''FaxCapability
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    ''CommLine
                    With .CommLine
                        ''IsAutoInfo
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        ''Line
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With
                    ''IsOverseas
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    ''IsEcmOFF
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                    ''InOutSide
                    With .InOutSide
                        ''Enable
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        ''Side
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With
                    ''NumberOfOriginal
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                End With
                ''FaxSendMode
                With .FaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                    ''Timer
                    With .Timer
                        ''IsEnable
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                        ''TimeAccessValue
                        With .TimeAccessValue
                            ''Hour
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            ''Minute
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
                    End With
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                End With
                ''IfaxMode
                With .IfaxMode
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        With .ResolutionCapability
                            ' The resolution capabilities are passed as strings, so each goes
                            ' through ChengeBoolean. An empty value becomes False, while text that
                            ' VB cannot read as a Boolean raises an exception here and stops the
                            ' whole conversion.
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

            ''EditFlag
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With
        ' The same object that dest now references is returned, so callers can use either the
        ' return value or the ByRef argument.
        Return dest
    End Function
    ''' <summary>
    ''' チェック
    ''' </summary>
    ''' <param name="strParam"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' Nothing compares equal to "" in VB, so both a missing and an empty value give False.
        ' Other strings go through CType: "True" and "False" in any case are accepted, numeric
        ' text gives False for zero and True otherwise, and anything else throws
        ' InvalidCastException.
        If strParam = "" Then
            Return False
        Else
            Return CType(strParam, Boolean)
        End If
    End Function

    ''' <summary>
    ''' ConvertList
    ''' </summary>
    ''' <param name="sourceList">CAbbrCollection</param>
    ''' <returns>CAbbrCollection</returns>
    ''' <remarks>Convert data method</remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV5211.Device.Address.CAbbrCollection
        ' Unlike CreateCollection, every source entry is converted regardless of send mode or edit
        ' flag. The result therefore has exactly as many items as the source, in the same order.
        Dim destList As New DataObjectV5211.Device.Address.CAbbrCollection

        For Each itr As DataObjectV5211.Device.Address.CAbbr In sourceList
            ' The CType selects the single-item Convert overload, so each entry is built by
            ' reflection rather than by ConvertItem.
            destList.Add(Convert(CType(itr, DataObjectV5211.Device.Address.CAbbr)))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' ConvertItem
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks>Convert data method</remarks>
    Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CAbbr) As DataObjectV5211.Device.Address.CAbbr
        ' Defaults are set before the reflection transfer, so any member the transfer does not
        ' assign keeps its default value.
        Dim _dest As New DataObjectV5211.Device.Address.CAbbr

        ''Set default data
        _dest.SetDefault(True)

        ' objDest refers to the same instance as _dest, so whatever the transfer writes into that
        ' instance is visible through _dest.
        Dim objDest As Object = _dest
        CTransferByReflection.Transfer(source, objDest)

        ' EditFlag is set after the transfer so that the mapped flag replaces whatever value the
        ' transfer left in it.
        _dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return _dest

    End Function

End Class
End Namespace
