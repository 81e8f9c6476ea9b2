' Converts address book entries from the V401 data objects into the V66 data objects. There are
' two paths. CreateCollection and MoveCollection drop entries whose send mode IsEnableSendMode
' rejects, and both fill V66 entries through the field-by-field ConvertItem. The two Convert
' overloads take every entry and copy it by reflection onto defaulted objects. CreateCollection
' builds a new collection. MoveCollection instead writes over edited entries already present in a
' destination collection, pairing them with edited source entries in order. Every path finishes by
' mapping the edit flag through Common.CCommon.GetEditFlag.
Imports System.Linq
Imports BTv4 = DRADEVIO.bt.psa.v4

Namespace V401toV66.Address
    ''' <summary>
    ''' アドレス帳 1要素
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Builds a new V66 collection from only those source entries that pass IsEnableSendMode,
        ''' keeping their source order.
        ''' </summary>
        Public Shared Function CreateCollection( _
            ByVal sourceList As BTv4.DataObjectV401.Device.Address.CAbbrCollection _
            ) As BTv4.DataObjectV66.Device.Address.CAbbrCollection

            Dim destList As New BTv4.DataObjectV66.Device.Address.CAbbrCollection

            Dim sourceItem As BTv4.DataObjectV401.Device.Address.CAbbr
            For Each sourceItem In sourceList
                ' Filtered-out entries leave no gap. The result can therefore be shorter than
                ' sourceList, and positions in the two collections need not line up.
                If IsEnableSendMode(sourceItem) = True Then
                    ' Passing Nothing as the destination makes ConvertItem allocate a fresh V66
                    ' entry, which is then added.
                    destList.Add(ConvertItem(sourceItem, Nothing))
                End If
            Next sourceItem

            Return destList
        End Function

        ''' <summary>
        ''' Overwrites destination entries from intStartIndex onward that are flagged Appended or
        ''' Modified. The data comes from source entries flagged Appended, Deleted or Modified that
        ''' pass IsEnableSendMode, matched purely by order. For example, with five destination
        ''' entries and intStartIndex 2, suppose entries 2 and 4 are Appended or Modified. Then
        ''' slots 2 and 4 are collected. The first eligible source entry fills slot 2 and the second
        ''' fills slot 4, and the call returns 2.
        ''' </summary>
        Public Shared Function MoveCollection( _
          ByVal sourceList As BTv4.DataObjectV401.Device.Address.CAbbrCollection, _
          ByRef destList As BTv4.DataObjectV66.Device.Address.CAbbrCollection, _
          ByVal intStartIndex As Integer _
          ) As Integer
            Dim i As Integer     ' For文用
            Dim arryEditList() As Integer = Nothing
            Dim intIndex As Integer = 0
            Dim intEnableIndex As Integer = 0


            Dim OriginalItem As BTv4.DataObjectV401.Device.Address.CAbbr
            Dim DestItem As BTv4.DataObjectV66.Device.Address.CAbbr

            With destList
                ' When intStartIndex is past the last index (including an empty destList), nothing
                ' is scanned or changed and the function returns 0.
                If intStartIndex <= .Count - 1 Then
                    'ｲﾝﾃﾞｯｸｽが足りなければ調べてない
                    For i = intStartIndex To .Count - 1
                        ' Only Appended and Modified entries are collected as slots to overwrite;
                        ' entries with any other flag are skipped. The indices are gathered in
                        ' ascending order.
                        Select Case .Item(i).EditFlag
                            Case BTv4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                BTv4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element per hit, and Preserve keeps the
                                ' indices already stored.
                                ReDim Preserve arryEditList(intIndex)
                                arryEditList(intIndex) = i
                                intIndex += 1
                            Case Else
                        End Select
                    Next i

                    ' With no collected slots, the source is never walked.
                    If intIndex > 0 Then 'ADD or UPDATEがあれば
                        '移行元で探す
                        For Each OriginalItem In sourceList
                            ' Unlike the destination scan, the source side also accepts Deleted
                            ' entries. The nth eligible source entry goes into the nth collected
                            ' slot.
                            Select Case OriginalItem.EditFlag
                                Case BTv4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    BTv4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                    BTv4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If IsEnableSendMode(OriginalItem) = True Then
                                        ' Stops once every collected slot has been filled, so
                                        ' extra eligible source entries are ignored. If the source
                                        ' runs out first, the remaining slots keep their old
                                        ' contents.
                                        If intEnableIndex >= intIndex Then Exit For
                                        ' The slot already holds an object, so ConvertItem writes
                                        ' into that existing entry in place instead of creating a
                                        ' new one.
                                        ConvertItem(OriginalItem, destList(arryEditList(intEnableIndex)))
                                        intEnableIndex += 1
                                    End If
                            End Select
                        Next OriginalItem

                    End If
                End If
            End With

            ' The count of slots actually overwritten, which can be less than the number of slots
            ' collected.
            Return intEnableIndex


        End Function

        ''' <summary>
        ''' Decides which source entries the filtered paths keep. It returns False for the
        ''' NotRegistered and WEBDAV send modes and True for every other send mode.
        ''' </summary>
        Private Shared Function IsEnableSendMode( _
            ByVal source As BTv4.DataObjectV401.Device.Address.CAbbr _
            ) As Boolean
            Select Case source.WhatIsMySendMode
                Case BTv4.DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                    BTv4.DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                    BTv4.DataObjectV401.Device.Common.CEnumDefine.SendModeType.WEBDAV
                    Return False

                Case Else
                    Return True
            End Select
        End Function
        ''' <summary>
        ''' アドレス帳 1要素
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As BTv4.DataObjectV401.Device.Address.CAbbr, ByRef dest As BTv4.DataObjectV66.Device.Address.CAbbr) As BTv4.DataObjectV66.Device.Address.CAbbr
            ' A Nothing destination gets a new object, and the caller sees it through both the
            ' ByRef parameter and the return value. A non-Nothing destination has its fields
            ' overwritten.
            If dest Is Nothing Then dest = New BTv4.DataObjectV66.Device.Address.CAbbr

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced rather than copied. UseReferLicence is forced to
                ' "Level" and ReferGroupNo to "0", and only ReferPossibleLevel comes from the
                ' source.
                .ReferLicence = New BTv4.DataObjectV66.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' From here on, nested objects such as SendConfiguration and its children are
                ' written through and never created. The destination must therefore already hold
                ' them, or the assignment fails.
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

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' Each S/MIME field is copied individually onto the destination's existing
                        ' SmimeSetting object. SmimeData is then assigned as a whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                ' Fax settings follow the same pattern: each nested object on the destination is
                ' filled field by field from the matching source path.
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

                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            With .ResolutionCapability
                                ' The resolution values go through ChengeBoolean to become the
                                ' Boolean flags of the V66 capability object.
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

                ' The edit flag is mapped by GetEditFlag rather than copied. This keeps
                ' MoveCollection and CreateCollection results consistent with the V66 flag set.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' An empty string returns False, since CBool would throw on it. Any other value goes to
        ''' CBool, so "True" and "1" give True, "0" and "False" give False, and unparseable text
        ''' throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            '00000000(V3.4.04まで)を処理する
            If strParam = "" Then Return False
            Return CBool(strParam)
        End Function

        ''' <summary>
        ''' アドレス帳一覧変換 複数
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As BTv4.DataObjectV401.Device.Address.CAbbrCollection) As BTv4.DataObjectV66.Device.Address.CAbbrCollection
            ' Converts every source entry with no send-mode filter, unlike CreateCollection, and
            ' uses the reflection-based single-entry Convert rather than ConvertItem.
            Dim destList As New BTv4.DataObjectV66.Device.Address.CAbbrCollection

            Dim sourceItem As BTv4.DataObjectV401.Device.Address.CAbbr
            For Each sourceItem In sourceList
                destList.Add(Convert(sourceItem))
            Next sourceItem

            Return destList

        End Function

        ''' <summary>
        ''' アドレス帳変換 1要素
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換したいオブジェクト</returns>
        Public Shared Function Convert(ByVal source As BTv4.DataObjectV401.Device.Address.CAbbr) As BTv4.DataObjectV66.Device.Address.CAbbr
            Dim destination As New BTv4.DataObjectV66.Device.Address.CAbbr

            ' Defaults are applied first so that the values Transfer then writes are not
            ' overwritten afterwards.
            destination.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(destination))
            ' Set after the transfer, so the mapped flag wins over whatever Transfer may have
            ' written to EditFlag.
            destination.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return destination
        End Function

    End Class
End Namespace
