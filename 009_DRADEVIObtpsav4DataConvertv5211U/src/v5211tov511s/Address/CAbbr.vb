' Converts CAbbr address entries from DataObjectV5211 objects into DataObjectV511s objects.
' CreateCollection builds a new collection from entries whose send mode is usable. MoveCollection
' writes such entries into existing destination slots flagged Registered or Deleted and returns
' how many slots it filled. Both filter through IsEnableSendMode and fill each target through
' ConvertItem, which copies the fields by hand and maps EditFlag through CCommon.GetEditFlag. The
' Convert overloads take a different route: they start from SetDefault(True), copy through
' CTransferByReflection.Transfer and do no send-mode filtering.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211tov511s.Common

Namespace v5211tov511s.Address
''' <summary>
''' Holds only Shared functions and no fields, so calls share no state and can be made in any order.
''' </summary>
Public Class CAbbr

    ''' <summary>
    ''' Returns a new collection in which items keep their source order and entries whose send mode
    ''' is NotRegistered are dropped; an empty source gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection

        For Each item As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(item) Then
                ' Passing Nothing makes ConvertItem create a fresh object, so the returned value,
                ' not the argument, is what gets added.
                destList.Add(ConvertItem(item, Nothing))
            End If
        Next

        Return destList

    End Function

    ''' <summary>
    ''' Fills free slots of destList from sourceList and returns the number of slots written, from 0
    ''' up to the number of free slots found. Example: destList has 5 items, intStartIndex is 2, and
    ''' items 2 and 4 are flagged Registered or Deleted, so arrIndex becomes {2, 4}. If three
    ''' sources qualify, the first two go into slots 2 and 4, the third is left out, and 2 is
    ''' returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection, _
                                      ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection, _
                                      ByVal intStartIndex As Integer) As Integer

        Dim i As Integer
        ' Grows by one element per free slot found and holds slot indexes in ascending order; it
        ' stays Nothing when no slot is found, and the intCountCandidate check keeps it from being
        ' read then.
        Dim arrIndex() As Integer = Nothing
        Dim intCountCandidate As Integer = 0
        ' Counts the slots already written; it also points to the next entry of arrIndex and is
        ' the return value.
        Dim intCountIndex As Integer = 0

        ' Slots are searched only when intStartIndex is at or below the last index of destList.
        ' Otherwise nothing is written and 0 is returned.
        If intStartIndex <= destList.Count - 1 Then
            For i = intStartIndex To destList.Count - 1
                ' Only slots whose destination EditFlag is Registered or Deleted count as free;
                ' slots with any other flag are left untouched.
                Select Case destList.Item(i).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted

                        ReDim Preserve arrIndex(intCountCandidate)
                        arrIndex(intCountCandidate) = i
                        intCountCandidate += 1
                End Select
            Next
            If intCountCandidate > 0 Then
                For Each source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr In sourceList
                    ' Sources are taken in collection order and only when flagged Registered,
                    ' Modified or Deleted; any other flag skips the source without using up a
                    ' slot.
                    Select Case source.EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                            If IsEnableSendMode(source) Then
                                ' The slot's existing object is overwritten in place. Once the
                                ' intCountCandidate free slots run out, the remaining sources are
                                ' not moved.
                                If intCountIndex >= intCountCandidate Then Exit For
                                ' ConvertItem overwrites AbbrNo with the source's number, so the
                                ' slot's own number is saved here and put back after the copy. The
                                ' slot thus keeps its number while taking the rest of the source's
                                ' data.
                                Dim strAbbrNo As String = destList(arrIndex(intCountIndex)).AbbrNo
                                ' dest is not Nothing here, so ConvertItem fills the object
                                ' already in the slot instead of creating a new one.
                                ConvertItem(source, destList(arrIndex(intCountIndex)))
                                destList(arrIndex(intCountIndex)).AbbrNo = strAbbrNo
                                intCountIndex += 1
                            End If
                    End Select
                Next
            End If
        End If
        Return intCountIndex

    End Function

    ''' <summary>
    ''' Returns False only when WhatIsMySendMode is NotRegistered and True for every other value;
    ''' CreateCollection and MoveCollection use it to skip entries.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered _
             , DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered _
             , DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered _
             , DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered _
             , DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Copies source into dest field by field and returns dest. When dest is Nothing, a new object
    ''' is created and, because dest is ByRef, it is also handed back in the caller's variable.
    ''' Otherwise the existing object is overwritten in place, which MoveCollection relies on.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr

        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is the only sub-object replaced with a new instance, and it gets fixed
            ' values rather than anything from source; every other nested block below writes into
            ' sub-objects that dest already holds.
            .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter.CReferLicence()
            .ReferLicence.UseReferLicence = "Level"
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
                    '↓↓2014/09/09 ADD BEGIN
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With
                    '↑↑2014/09/09 ADD END
                    'add 2013/11/18 障害No.TT_PSPS_007 Start
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With
                    'add 2013/11/18 障害No.TT_PSPS_007 End
                    '↓↓2014/08/27 ADD BEGIN
                    'IP-Address-Fax対応
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With
                    '↑↑2014/08/27 ADD END
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With
                    ' These numbers are copied unchanged from source; MoveCollection restores only
                    ' the top-level AbbrNo, not this one.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    '↓↓ver1.5.0 no.50
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    '↑↑ver1.5.0 no.50
                End With
            End With
            With .FaxConfiguration '2013Oct18 FAXSIGN追加
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model '2014/12/05
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF '2014/12/05
                    'もし、IsV34ModemOFFがFalse時はIsEcmOFFをFalse設定（ECMがOFFできないため）
                    If .IsV34ModemOFF = False AndAlso .IsEcmOFF = True Then
                        .IsEcmOFF = False
                    End If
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
                            ' The resolution values are strings in the source and Booleans in the
                            ' destination, so each one passes through ChengeBoolean rather than a
                            ' direct assignment.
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
            ' EditFlag is mapped rather than assigned, because the two versions' CEnumDefine enums
            ' are separate types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With

        Return dest

    End Function

    'add 20110708 XMLファイルの値が「""」（空文字）の場合、Boolean型への変換時にVBプロジェクトのプロパティの
    'オプション判定で弾かれてしまいコンバータが停止する為、
    '変換処理時のBoolene型変換する前に空文字チェックを追加.値がからだった場合はデフォルト値=Falseにする
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' In Visual Basic a string that is Nothing also compares equal to "", so a missing value
        ' gives False as well.
        If strParam = "" Then
            Return False
        Else
            ' CBool accepts text such as "True", "False" or a numeric string; any other non-empty
            ' text makes it throw InvalidCastException, which is not caught here.
            Return CBool(strParam)
        End If

    End Function


    ''' <summary>
    ''' Builds a new collection with one converted item per source, in the same order; unlike
    ''' CreateCollection, it does not filter on send mode.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr In sourceList
            destList.Add(Convert(source))
        Next

        Return destList

    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr

        ' Defaults are set first so that any destination property the transfer does not write
        ' keeps its default value.
        dest.SetDefault(True)

        CTransferByReflection.Transfer(source, dest)

        ' EditFlag is assigned after the transfer so that the mapped value from
        ' CCommon.GetEditFlag is the one that remains.
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class
End Namespace
