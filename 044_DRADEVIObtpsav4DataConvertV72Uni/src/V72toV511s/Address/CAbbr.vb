' Converts V72 address-book entries into V51.1s entries in two ways. Convert fills a defaulted
' V51.1s entry by reflection for every source item. CreateCollection and MoveCollection go through
' ConvertItem instead, which copies an explicit field list and fixes the reference licence to
' level-based access with group "0". CreateCollection appends new entries only for sources whose
' send mode is not NotRegistered, while MoveCollection overwrites existing registered entries of a
' destination list from a start index onward, in source order. Every path ends by mapping the V72
' edit flag through the V72toV511s CCommon helper.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address

Namespace V72toV511s.Address
Public Class CAbbr
    ''' <summary>
    ''' Create a empty object.
    ''' </summary>
    ''' <param name="sourceList">Object for copying.</param>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.Address.CAbbrCollection) As DataObjectV511s.Device.Address.CAbbrCollection
        ' The result keeps the source order, and an empty source list gives an empty collection.
        Dim objDestList As New DataObjectV511s.Device.Address.CAbbrCollection
        For Each objSource As DataObjectV72.Device.Address.CAbbr In sourceList
            If True = IsEnableSendMode(objSource) Then
                ' Passing Nothing makes ConvertItem allocate a fresh entry. No SetDefault call is
                ' made on this path, so fields outside ConvertItem's list keep whatever values the
                ' CAbbr constructor gives them.
                objDestList.Add(CAbbr.ConvertItem(objSource, Nothing))
            End If
        Next

        Return objDestList
    End Function

    ''' <summary>
    '''  Copy data of New object to old object.
    ''' </summary>
    ''' <param name="sourceList">Base list.</param>
    ''' <param name="destList">Target list.</param>
    ''' <param name="intStartIndex">Reference start index.</param>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.Address.CAbbrCollection, _
                                          ByRef destList As DataObjectV511s.Device.Address.CAbbrCollection, _
                                         ByVal intStartIndex As Integer _
                                         ) As Integer

        ' aryIndexList holds the destination positions that may be overwritten and intCount is its
        ' length. intCurIndex counts the slots already filled and is also the value returned.
        Dim aryIndexList() As Integer = Nothing
        Dim intCount As Integer = 0
        Dim intCurIndex As Integer = 0

        ' Get list and index.
        If intStartIndex < destList.Count Then
            For cntSearch As Integer = intStartIndex To destList.Count - 1
                ' Only destination entries whose flag is Registered become slots. Entries before
                ' intStartIndex, and entries with any other flag, are never touched.
                Select Case destList(cntSearch).EditFlag
                    Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered ' Confirmed.
                        ReDim Preserve aryIndexList(intCount)
                        aryIndexList(intCount) = cntSearch
                        intCount += 1
                End Select
            Next
            ' When no slot was found, the source list is not read at all and the method returns 0.
            If 0 < intCount Then ' Second reference (confirmed or edited).
                For Each objSource As DataObjectV72.Device.Address.CAbbr In sourceList
                    ' Source entries flagged Registered, Modified or Appended are candidates. Any
                    ' other flag skips the entry without using up a slot.
                    Select Case objSource.EditFlag
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' Skipped source entries use no slot, so slots are filled in source
                            ' order. Once every collected slot is filled, the remaining qualifying
                            ' source entries are not moved.
                            If True = IsEnableSendMode(objSource) Then
                                If intCurIndex >= intCount Then Exit For
                                ' The slot entry is not Nothing, so ConvertItem writes into that
                                ' existing object instead of creating a new one. The destination
                                ' list keeps its size, and the entry keeps its position.
                                ConvertItem(objSource, destList.Item(aryIndexList(intCurIndex)))
                                intCurIndex += 1
                            End If
                    End Select
                Next
            End If
        End If

        ' Example: with intStartIndex 2 and a five-entry destination whose entries 2 and 4 are
        ' Registered, the slots are {2, 4}. Three qualifying sources fill entries 2 and 4, the
        ' third ends the loop, and 2 is returned. If intStartIndex is at or past destList.Count, 0
        ' is returned.
        Return intCurIndex
    End Function

    ''' <summary>
    ''' Returns False only when the entry reports the NotRegistered send mode and True for any other
    ''' mode. Both CreateCollection and MoveCollection therefore leave out entries with no
    ''' registered destination.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV72.Device.Address.CAbbr) As Boolean
        Dim elem As DataObjectV72.Device.Common.CEnumDefine.SendModeType
        elem = source.WhatIsMySendMode()
        Select Case elem
            Case DataObjectV72.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV72.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV72.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV72.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV72.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
        End Select
        Return True

    End Function

    ''' <summary>
    ''' Copy item.
    ''' </summary>
    ''' <param name="source">Base item.</param>
    ''' <param name="dest">Target item.</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.Address.CAbbr, _
                                       ByRef dest As DataObjectV511s.Device.Address.CAbbr) As DataObjectV511s.Device.Address.CAbbr

        ' A caller's existing entry is updated in place and also returned. With Nothing, a new
        ' entry is created, assigned back through the ByRef parameter and returned.
        If dest Is Nothing Then
            dest = New DataObjectV511s.Device.Address.CAbbr
        End If

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse

            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' A new ReferLicence replaces the destination's licence, so anything held before is
            ' discarded, including on a reused MoveCollection slot. Only the possible level comes
            ' from the source; the use mode is forced to "Level" and the group number to "0".
            .ReferLicence = New DataObjectV511s.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            'レベル
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' These nested blocks assign into sub-objects that already exist on dest instead of
            ' replacing them. On a reused entry, any sub-field not listed here keeps its previous
            ' value, and a Nothing sub-object would make the assignment throw.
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

                ' AddresInfo
                With .AddressInfo
                    ' The send mode is copied together with every mode block below, whichever mode
                    ' is selected, so the settings of unselected modes carry over too.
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
                        'Host
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        'PortNo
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

                    ' The S/MIME certificate fields are copied one by one into the existing
                    ' SmimeSetting, and SmimeData is then copied as a whole value.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                End With
            End With

            ' Of the NetworkFaxMode settings, only the model is carried over. The common, send and
            ' IFax groups follow field by field.
            With .FaxConfiguration
                ' NetworkFaxMode 
                ' 機種名 
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model


                ' コモン 
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                    ' 回線(発信元) 
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With

                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                    ' ECM is never left off while V.34 is on. Example: a source with IsEcmOFF True
                    ' and IsV34ModemOFF False gives IsEcmOFF False. When both are True, ECM stays
                    ' off.
                    If .IsV34ModemOFF = False AndAlso .IsEcmOFF = True Then
                        .IsEcmOFF = False
                    End If

                    ' 排紙設定 
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With

                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                End With

                ' 送信 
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

                ' IFax 
                With .IfaxMode.Capability
                    .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                    ' 解像度 
                    With .ResolutionCapability
                        ' The V72 resolution capabilities are strings, so each goes through
                        ' ChengeBoolean, where an empty value becomes False.
                        .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)

                        .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                        .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                        .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                        .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                    End With

                    ' 原稿サイズ 
                    With .PaperCapability
                        .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                        .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                        .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                    End With

                    ' 圧縮 
                    With .Compression
                        .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                        .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                        .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                        .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                    End With
                End With

            End With
        End With
        ' The edit flag is set after all field copies, so a slot overwritten by MoveCollection
        ' takes the flag mapped from its source entry.
        dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV511s.Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

    ''' <summary>
    '''  String to Boolean.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' Nothing also compares equal to "" here, so it returns False too. Example: "" gives False
        ' and "True" gives True. Any other string goes to CBool, which throws InvalidCastException
        ' if the text cannot be converted.
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If

    End Function

    ''' <summary>
    ''' Create a empty object.
    ''' </summary>
    ''' <param name="sourceList">Object for copying.</param>
    Public Shared Function Convert(ByVal sourceList As DataObjectV72.Device.Address.CAbbrCollection) As DataObjectV511s.Device.Address.CAbbrCollection

        ' Unlike CreateCollection, every source entry is converted here, with no send-mode filter,
        ' through the reflection-based overload.
        Dim objListNew As New DataObjectV511s.Device.Address.CAbbrCollection
        Dim objOld As DataObjectV72.Device.Address.CAbbr

        For Each objOld In sourceList
            objListNew.Add(CAbbr.Convert(objOld))
        Next

        Return objListNew

    End Function

    ''' <summary>
    ''' Create a empty object.
    ''' </summary>
    ''' <param name="source">Object for copying.</param>
    Public Shared Function Convert(ByVal source As DataObjectV72.Device.Address.CAbbr) As DataObjectV511s.Device.Address.CAbbr
        Dim Dest As New DataObjectV511s.Device.Address.CAbbr
        ' SetDefault runs first so that properties the reflection transfer does not set keep the
        ' V51.1s defaults, while matching properties are overwritten from the source.
        Dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(Dest))
        '編集フラグのコピー
        Dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV511s.Common.CCommon.GetEditFlag(source.EditFlag)
        Return Dest
    End Function
End Class
End Namespace
