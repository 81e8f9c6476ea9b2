' Converts device address-book entries from the V41 data objects to the V611 ones, either by
' copying fields one by one in ConvertItem or by reflection-based transfer in Convert.
' CreateCollection builds a new V611 list from every V41 entry whose send mode passes
' IsEnableSendMode. MoveCollection writes qualifying edited V41 entries into existing V611 slots
' flagged Appended or Deleted, and each slot keeps its own AbbrNo. Both of these go through
' ConvertItem, which also maps the edit flag with CCommon.GetEditFlag. The Convert overloads skip
' the send-mode filter and convert every entry.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V41toV611.Common

Namespace V41toV611.Address
Public Class CAbbr
    ''' <summary>
    ''' デバイスのアドレス帳オブジェクトの全てを変換
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection) As DataObjectV611.Device.Address.CAbbrCollection
        Dim destList As New DataObjectV611.Device.Address.CAbbrCollection
        For Each sourceItem As DataObjectV41.Device.Address.CAbbr In sourceList
            ' Entries whose send mode is 4, 11 or 12 are dropped, so the result can be shorter
            ' than sourceList. Passing Nothing makes ConvertItem create a new V611 object for each
            ' kept entry.
            If IsEnableSendMode(sourceItem) = True Then
                destList.Add(ConvertItem(sourceItem, Nothing))
            End If
        Next sourceItem
        Return destList
    End Function

    ''' <summary>
    ''' デバイスのアドレス帳オブジェクトを更新又は追加するためのリストに変換
    ''' </summary>
    ''' <remarks>変換した項目をインデックスで指定された<paramref name="destList"/>にセットする</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection, ByRef destList As DataObjectV611.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' The return value is the number of source entries written. Nothing is appended to
        ' destList. Only existing items from intStartIndex onward whose EditFlag is Appended or
        ' Deleted are reused, and their positions are gathered in indexList before any source
        ' entry is read.
        Dim intIndex As Integer
        Dim indexList() As Integer = Nothing
        Dim listCount As Integer = 0
        Dim setCount As Integer = 0
        ' Returns 0 without scanning when intStartIndex is past the last index. For example,
        ' with 10 entries a start index of 10 returns 0.
        If intStartIndex > (destList.Count - 1) Then
            Return setCount
        End If

        'アドレス帳に追加するオブジェクトの位置を保持する
        For intIndex = intStartIndex To (destList.Count - 1) Step 1
            ' Example: destList has five items, intStartIndex is 1, and only items 2 and 4 are
            ' flagged Appended or Deleted. Then indexList becomes {2, 4} and listCount is 2. Item
            ' 0 is never examined because the scan starts at 1.
            Select Case destList.Item(intIndex).EditFlag
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended, _
                     DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case Else
                    Continue For
            End Select
            ' ReDim Preserve grows the array by one for each match and keeps the earlier indexes.
            ' When nothing matches, indexList stays Nothing, and the listCount check below keeps
            ' it from being read.
            ReDim Preserve indexList(listCount)
            indexList(listCount) = intIndex
            listCount += 1
        Next intIndex
        'アドレス帳の項目をセットする
        If listCount > 0 Then
            ' Qualifying source entries fill the free slots in order: the first goes to
            ' indexList(0), the next to indexList(1), and so on. Qualifying entries beyond the
            ' listCount free slots are not moved.
            For Each item As DataObjectV41.Device.Address.CAbbr In sourceList
                ' A source entry qualifies only when its EditFlag is Appended, Deleted or Modified
                ' and its send mode passes IsEnableSendMode. Continuing the example, if three
                ' source entries qualify, the first two go to slots 2 and 4, setCount ends at 2,
                ' and 2 is returned.
                Select Case item.EditFlag
                    Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                        If IsEnableSendMode(item) = True AndAlso setCount < listCount Then
                            ' ConvertItem overwrites AbbrNo with the source's number, so the
                            ' slot's own AbbrNo is saved here and restored after the copy.
                            ' Everything else ConvertItem sets, including EditFlag, takes the
                            ' source's values.
                            Dim strAbbrNo As String = destList(indexList(setCount)).AbbrNo
                            ConvertItem(item, destList(indexList(setCount)))
                            destList(indexList(setCount)).AbbrNo = strAbbrNo
                            setCount += 1
                        End If
                    Case Else
                        Continue For
                End Select
            Next item
        End If
        Return setCount
    End Function

    ''' <summary>
    ''' Rejects send modes 4, 11 and 12 and accepts every other value. CreateCollection and
    ''' MoveCollection use it as a filter; Convert does not.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV41.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode()
            Case 4, 11, 12
                Return False
            Case Else
                Return True
        End Select
    End Function

#Region "共通項目"
    ''' <summary>
    ''' デバイスのアドレス帳オブジェクトを変換
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.Address.CAbbr, ByRef dest As DataObjectV611.Device.Address.CAbbr) As DataObjectV611.Device.Address.CAbbr
        ' When dest is Nothing a new object is made, and because dest is ByRef the caller's
        ' variable receives it. Otherwise the existing object is updated in place and also
        ' returned.
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.Address.CAbbr
        End If
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is always replaced by a new object. UseReferLicence is fixed to "Level"
            ' and ReferGroupNo to "0", and only ReferPossibleLevel comes from the source.
            .ReferLicence = New DataObjectV611.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"
            ' Unlike ReferLicence, SendConfiguration and the other nested objects below are
            ' written into rather than replaced, so they must already exist on dest. Any member
            ' not assigned here keeps its existing value.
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
                    ' Both the entry's own AbbrNo and the AbbrNo inside AddressInfo are copied
                    ' from the source. MoveCollection restores only the outer one afterward.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                End With
            End With
            'Faxコンフィグ項目のセット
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
                            ' Each V41 resolution value goes through ChengeBoolean, so an empty
                            ' value becomes False instead of being passed to CBool.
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
            ' The edit flag is mapped last through CCommon.GetEditFlag, because the V41 and V611
            ' flags belong to separate enum types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With
        Return dest
    End Function

    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' Nothing compares equal to "" in Visual Basic, so both give False. Any other text goes to
        ' CBool, so "True", "False" or a numeric string converts, and text CBool cannot read
        ' raises InvalidCastException.
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function
#End Region

#Region "アドレス帳呼出し部分リスト"
    ''' <summary>
    ''' デバイスのアドレス帳オブジェクトを変換
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection) As DataObjectV611.Device.Address.CAbbrCollection
        Dim dest As New DataObjectV611.Device.Address.CAbbrCollection
        ' Every entry is converted with no send-mode filter, so the result has the same count and
        ' order as sourceList.
        For Each sourceItem As DataObjectV41.Device.Address.CAbbr In sourceList
            dest.Add(Convert(sourceItem))
        Next sourceItem
        Return dest
    End Function

    ''' <summary>
    ''' デバイスのアドレス帳オブジェクトを変換
    ''' </summary>
    Public Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CAbbr) As DataObjectV611.Device.Address.CAbbr
        Dim destAbbr As New DataObjectV611.Device.Address.CAbbr
        ' SetDefault(True) runs before the transfer, so members the transfer does not reach keep
        ' what SetDefault gives them. EditFlag is assigned after the transfer, so the mapped value
        ' is the one that stays.
        destAbbr.SetDefault(True)
        Dim destObject As Object = destAbbr
        CTransferByReflection.Transfer(source, destObject)
        destAbbr.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return destAbbr
    End Function
#End Region

End Class
End Namespace
