' Converts V62 address-book entries to V74 by three routes. CreateCollection builds a new list
' that holds only entries whose send mode is not NotRegistered, each converted by ConvertItem.
' MoveCollection writes qualifying entries into existing V74 slots that are flagged Registered or
' Deleted, from a start index onward. It keeps each slot's own AbbrNo and returns how many entries
' it wrote. Convert defaults a new object and copies by reflection, with no filtering. Every route
' ends by mapping the edit flag with the shared GetEditFlag.
Option Explicit On
Option Strict On
Imports DataConvertV62 = DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V62toV74.Address
''' <summary>
''' Converts address-book entries from the V62 model to V74. There are two paths. ConvertItem
''' copies each field by name and is used by the filtering methods. Convert copies by reflection and
''' keeps every entry.
''' </summary>
Public Class CAbbr

    '******************************************************************************
    'Function Name()   : CreateCollection
    '
    'Description()    : 当該関数は上位のパラメーター収集メソッドから呼ばれ、
    '                   コレクションの変換を行います。
    '
    'Parameter        : source     変換元のコレクション
    '
    'RetCode          : 変換され新規生成されたコレクション
    '******************************************************************************
    Public Shared Function CreateCollection(ByVal sourceList As DataConvertV62.Device.Address.CAbbrCollection) _
                                                    As DataObjectV74.Device.Address.CAbbrCollection

        ' Source order is kept, and entries that IsEnableSendMode rejects are dropped, so the
        ' result can be shorter than the source.
        Dim destList As New DataObjectV74.Device.Address.CAbbrCollection
        Dim item As DataConvertV62.Device.Address.CAbbr
        ' An empty sourceList gives an empty collection. A Nothing sourceList fails with
        ' NullReferenceException at the For Each.
        For Each item In sourceList
            If IsEnableSendMode(item) Then
                ' Passing Nothing makes ConvertItem create the destination itself. SetDefault is
                ' not called on this path, so members that ConvertItem does not set keep whatever
                ' the V74 constructor gives them.
                destList.Add(ConvertItem(item, Nothing))
            End If
        Next
        Return destList

    End Function


    '******************************************************************************
    'Function Name()   : MoveCollection
    '
    'Description()     : 当該関数は上位のパラメーター収集メソッドから呼ばれ、
    '                    指定のコレクションの変換を行います。    
    '
    'Parameter         : sourceList()  変換元のコレクション
    '                  : destList      新しくするコレクション
    '                  : intStartIndex 開始位置(機番)
    '
    'RetCode           : Integer -> コレクションの処理件数
    '******************************************************************************
    Public Shared Function MoveCollection(ByVal sourceList As DataConvertV62.Device.Address.CAbbrCollection, _
                                          ByRef destList As DataObjectV74.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        Dim j As Integer = 0
        ' aryIndex holds the free slot positions that were found, and j counts them. k counts the
        ' slots filled so far and is the return value.
        Dim aryIndex() As Integer = Nothing
        Dim k As Integer = 0

        Dim sourceItem As DataConvertV62.Device.Address.CAbbr
        With destList

            ' The scan runs only when intStartIndex is at most Count - 1; otherwise nothing is moved
            ' and 0 is returned. Slots from intStartIndex onward whose EditFlag is ERED or EDEL
            ' count as free and are collected in aryIndex. Example: Count 10, start 4, ERED at 5
            ' and EDEL at 8 gives aryIndex = {5, 8}, j = 2.
            If intStartIndex <= (.Count - 1) Then
                For i = intStartIndex To (.Count - 1)

                    ' Registered and Deleted have empty case bodies, so they drop out of the
                    ' Select to the recording lines below. Every other flag skips the slot.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case Else
                            Continue For

                    End Select
                    ReDim Preserve aryIndex(j)
                    aryIndex(j) = i
                    j = j + 1

                Next

                ' With no free slots the source list is not read at all.
                If j > 0 Then
                    ' Each qualifying source item takes the next free slot in order. Qualifying
                    ' items beyond the last slot are not converted.
                    For Each sourceItem In sourceList
                        ' Only Appended or Registered source entries are considered. Others are
                        ' passed over without using up a slot.
                        Select Case sourceItem.EditFlag
                            Case DataConvertV62.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataConvertV62.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataConvertV62.Device.Common.CEnumDefine.EEditFlag.Registered

                                ' 表示対象内のアドレスのみ変換する
                                If IsEnableSendMode(sourceItem) Then

                                    ' This check comes after the send-mode test, so the loop stops
                                    ' at the first qualifying entry that has no slot left.
                                    If k >= j Then Exit For
                                    ' The slot's own AbbrNo is saved because ConvertItem
                                    ' overwrites AbbrNo with the source's. Restoring it afterwards
                                    ' keeps the slot number. For example, if slot 5 has AbbrNo
                                    ' "006" and the source entry has "002", slot 5 ends up with
                                    ' the source's data and AbbrNo "006".
                                    Dim strAbbrNo As String = .Item(aryIndex(k)).AbbrNo
                                    ' The existing slot object is passed, so ConvertItem updates
                                    ' it in place rather than creating a new one. Its ReferLicence
                                    ' is replaced by a new object, though.
                                    ConvertItem(sourceItem, _
                                                .Item(aryIndex(k)))
                                    .Item(aryIndex(k)).AbbrNo = strAbbrNo
                                    k = k + 1

                                End If

                        End Select

                    Next

                End If

            End If

        End With

        ' k is the number of source entries written. It is 0 when intStartIndex is past the end,
        ' when no slot is free, or when no source entry qualifies.
        Return k

    End Function

    ''' <summary>
    ''' Returns True for every send mode except NotRegistered. CreateCollection and MoveCollection
    ''' both use it to decide which entries are converted.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataConvertV62.Device.Address.CAbbr) As Boolean

        Select Case source.WhatIsMySendMode()
            Case DataConvertV62.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataConvertV62.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataConvertV62.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select

    End Function

    ''' <summary>
    ''' Copies fields by name from source into dest and returns dest. When dest is Nothing, a new
    ''' V74 object is created, and because dest is ByRef it is also handed back in the caller's
    ''' variable. Otherwise the given object is reused and only the fields set here change, except
    ''' that ReferLicence is rebuilt rather than updated.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataConvertV62.Device.Address.CAbbr, _
                                       ByRef dest As DataObjectV74.Device.Address.CAbbr) _
                                       As DataObjectV74.Device.Address.CAbbr

        If dest Is Nothing Then
            dest = New DataObjectV74.Device.Address.CAbbr
        End If

        With dest
            ' AbbrNo is overwritten here, and MoveCollection puts the slot's original value back
            ' after this call.
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' Referライセンス
            .ReferLicence = New DataObjectV74.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' Only leaf values are copied. Container objects such as SendConfiguration and its
            ' mode objects are the ones already on dest, so each must be non-null both there and
            ' in source.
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

                    ' Every per-mode block below is copied whatever the SendMode is, so the
                    ' destination carries the settings of all modes, not only the selected one.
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

                    'IKCTGW3066.115
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                End With

            End With

            ' Fax settings follow the same pattern: leaf values go into dest's existing
            ' sub-objects.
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

                        ' Hour and minute are copied as separate values, with no range check here.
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
                            ' Resolution flags are strings in V62 and Boolean in V74, so each one
                            ' goes through ChengeBoolean.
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

            ' Set last. GetEditFlag maps between the separate V62 and V74 flag enums.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        End With

        Return dest

    End Function

    ''' <summary>
    ''' An empty string, or Nothing (which equals "" in a VB string comparison), gives False.
    ''' Anything else goes through CBool. "True" and "False" in any case convert, and numeric
    ''' strings convert with any nonzero number giving True. Any other text raises
    ''' InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        If strParam = "" Then
            Return False
        End If

        Return CBool(strParam)
    End Function

    Public Shared Function Convert(ByVal sourceList As DataConvertV62.Device.Address.CAbbrCollection) _
                                                    As DataObjectV74.Device.Address.CAbbrCollection

        Dim destList As New DataObjectV74.Device.Address.CAbbrCollection
        Dim item As DataConvertV62.Device.Address.CAbbr
        For Each item In sourceList
            ' Each entry goes through the reflection-based item overload below, giving one result
            ' per source entry in the same order.
            destList.Add(Convert(item))
        Next
        Return destList

    End Function

    Public Shared Function Convert(ByVal source As DataConvertV62.Device.Address.CAbbr) _
                                                    As DataObjectV74.Device.Address.CAbbr
        Dim dest As New DataObjectV74.Device.Address.CAbbr
        ' Defaults are applied before the transfer, so members that the transfer does not write
        ' keep their default values.
        dest.SetDefault(True)
        Dim destObject As Object = dest
        CTransferByReflection.Transfer(source, destObject)
        ' This is assigned after the transfer, so the mapped enum value is the one the result
        ' keeps.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function

End Class
End Namespace
