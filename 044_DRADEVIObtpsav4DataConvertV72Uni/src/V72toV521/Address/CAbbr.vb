' Turns V72 abbreviated-destination entries into V521 entries. CreateCollection keeps only entries
' that IsEnableSendMode accepts and builds each one with ConvertItem. MoveCollection overwrites
' existing destination slots flagged Modified or Deleted with source entries flagged Deleted or
' Registered, keeps each slot's own AbbrNo, and returns how many slots it filled. ConvertItem is
' the shared member-by-member copier and uses ChengeBoolean for the resolution flags, while the
' Convert overloads start from a defaulted object, copy by reflection and filter nothing.
Option Explicit On
Option Infer Off

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter

Namespace V72toV521.Address
''' <summary>
''' Type names are fully qualified throughout because both imported Address namespaces contain a
''' CAbbr, so a bare CAbbr would be ambiguous.
''' </summary>
Public Class CAbbr

#Region "Functions"

    ''' <summary>
    ''' The result holds accepted entries in source order with no gaps, and an empty or fully
    ''' rejected source gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection

        Dim destCollection As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection()
        ' Passing Nothing to ConvertItem makes it create each result object.
        For Each abbr As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(abbr) = True Then
                destCollection.Add(ConvertItem(abbr, Nothing))
            End If
        Next

        Return destCollection
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection _
                                          , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection _
                                          , ByVal intStartIndex As Integer _
                                          ) As Integer
        ' DataIndex collects the destList positions that can serve as slots; destIndex counts how
        ' many were found, and index counts how many have been filled.
        Dim DataIndex() As Integer = Nothing
        Dim destIndex As Integer = 0
        Dim index As Integer = 0
        Dim listIndex As Integer

        ' Nothing is done unless intStartIndex is at most the last index; with 5 entries only a
        ' start of 0 to 4 proceeds, and 0 is returned otherwise.
        If intStartIndex < destList.Count Then
            ' Positions are visited in ascending order from intStartIndex, so earlier positions
            ' fill first and entries before the start are never touched.
            For listIndex = intStartIndex To (destList.Count - 1) Step 1
                ' Here a slot is an entry flagged Modified or Deleted, not Modified or Registered
                ' as in the V52 converter, and this choice decides which existing entries are
                ' overwritten.
                Select Case destList.Item(listIndex).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified _
                       , DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted

                        ' ReDim Preserve grows the array by one element each time and keeps the
                        ' positions already stored.
                        ReDim Preserve DataIndex(destIndex)
                        DataIndex(destIndex) = listIndex
                        destIndex += 1

                End Select
            Next

            If destIndex > 0 Then
                ' Source order decides the pairing: the first convertible candidate goes into the
                ' first slot found.
                For Each src As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr In sourceList
                    Select Case src.EditFlag
                        ' Candidates are source entries flagged Deleted or Registered; all others
                        ' are skipped without taking a slot.
                        Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted _
                           , DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered _
                           , DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered

                            ' 存在しているデータの読み飛ばし
                            If IsEnableSendMode(src) = False Then Continue For

                            With destList
                                ' This test runs after the send-mode check, so only a convertible
                                ' entry can end the loop once the slots run out. Example: with
                                ' slots at 1 and 3 and three convertible candidates, positions 1
                                ' and 3 are filled, the third candidate exits the loop, and 2 is
                                ' returned.
                                If index >= destIndex Then Exit For
                                ' The slot's AbbrNo is saved because ConvertItem copies the
                                ' source's AbbrNo over it. Restoring it afterwards keeps the
                                ' destination's numbering, while every other listed field comes
                                ' from the source.
                                Dim strAbbrNo As String = .Item(DataIndex(index)).AbbrNo
                                ' The existing entry is not Nothing, so ConvertItem fills it in
                                ' place, and fields that ConvertItem never assigns keep the slot's
                                ' previous values.
                                ConvertItem(src, .Item(DataIndex(index)))
                                .Item(DataIndex(index)).AbbrNo = strAbbrNo
                            End With
                            index += 1

                    End Select
                Next
            End If

        End If

        ' Returns the number of slots filled. It is 0 when the start is out of range, when no slot
        ' qualifies, or when no candidate passes.
        Return index
    End Function

    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr) As Boolean

        ' Only a NotRegistered result from WhatIsMySendMode makes an entry unconvertible; every
        ' other send mode returns True.
        Select Case source.WhatIsMySendMode()
            Case SendModeType.NotRegistered _
               , SendModeType.NotRegistered _
               , SendModeType.NotRegistered

                Return False

            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    '''変数コピー
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr _
                                       , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr
        ' When given Nothing, a new object is built and, through ByRef, also stored in the
        ' caller's variable. Otherwise the given object is updated and the same reference is
        ' returned.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr

        With dest
            ' The top-level AbbrNo comes from the source, and MoveCollection puts the slot's own
            ' value back afterwards.
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is replaced by a new object each time, with UseReferLicence fixed to
            ' Level and ReferGroupNo to 0. Only ReferPossibleLevel is taken from the source.
            .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter.CReferLicence()
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' From here on, values are written into the sub-objects dest already has, so each of
            ' them must exist; only ReferLicence above is replaced with a new object.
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

                    ' This nested AbbrNo belongs to the address info, and the AbbrNo restore in
                    ' MoveCollection does not touch it.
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
                ' The fax settings are copied member by member in the same way, and unlisted
                ' members keep the values dest already had.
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

                With .IfaxMode
                    With .Capability

                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                        With .ResolutionCapability
                            ' V72 keeps these resolution flags as strings and V521 keeps them as
                            ' booleans, so each one goes through ChengeBoolean.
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
            ' EditFlag is mapped last through the V521 GetEditFlag, so an entry reused by
            ' MoveCollection takes the source's mapped flag instead of its old Modified or
            ' Deleted.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV521.Common.CCommon.GetEditFlag(source.EditFlag)
        End With

        Return dest
    End Function

    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' Empty text gives False without calling CBool, and so does Nothing, because VB string
        ' comparison treats Nothing as empty.
        If strParam = "" Then
            Return False
        Else
            ' CBool takes True or False in any letter case, or numeric text, where 0 is False and
            ' any other number is True. Anything else throws InvalidCastException, which is not
            ' caught here or in ConvertItem.
            Return CBool(strParam)
        End If
    End Function

#End Region

#Region "@オーバーロードファンクション Convert()"
    ''' <summary>
    '''変数コピー
    ''' </summary>
    ''' <param name="sourceList">コピー元リスト</param>
    Public Shared Overloads Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection

        ' Every entry is converted in source order, whatever its send mode.
        Dim destCollection As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection

        For Each abbr As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr In sourceList
            destCollection.Add(Convert(abbr))
        Next
        Return destCollection
    End Function

    ''' <summary>
    '''変数コピー
    ''' </summary>
    ''' <param name="source">コピー元</param>
    Public Shared Overloads Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr
        Dim Ret As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr
        ' Defaults come first so that members the reflection transfer leaves unset keep their V521
        ' defaults. ConvertItem's fixed ReferLicence values and its string-to-boolean conversion
        ' are not applied on this route.
        Ret.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(Ret))
        ' EditFlag is set after the transfer, so the mapped flag replaces any EditFlag value the
        ' transfer copied.
        Ret.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV521.Common.CCommon.GetEditFlag(source.EditFlag)

        Return Ret
    End Function
#End Region
End Class

End Namespace
