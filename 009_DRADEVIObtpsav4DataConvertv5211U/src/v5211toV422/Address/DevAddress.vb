' Converts address-book data from the DataObjectV5211 device model into the DataObjectV422 model,
' covering abbreviated-number entries, group entries and program keys. Each class has a list-level
' Convert that walks the source collection and calls its item-level Convert. The item-level
' Convert starts from a defaulted destination, copies the values across, and then maps the edit
' flag through CCommon.GetEditFlag. Abbreviated entries also have a field-by-field ConvertItem.
' CreateCollection uses it to build a new filtered list, and MoveCollection uses it to overwrite
' flagged slots of an existing list; both skip entries whose send mode IsEnableSendMode rejects.
' All methods are shared and keep no state between calls.
#Region "Imports"
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV422.Common
#End Region

Namespace v5211toV422.Address

#Region "CAbbr"
    ''' <summary>
    ''' Holds two conversion paths for abbreviated entries. ConvertItem copies each member
    ''' explicitly and is paired with send-mode filtering, while Convert copies by reflection and
    ''' converts every entry it is given.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' Builds a new destination list that holds only the source entries whose send mode
        ''' IsEnableSendMode accepts, each converted by ConvertItem into a new object; source order
        ''' is kept, and an empty source gives an empty list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV422.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV422.Device.Address.CAbbrCollection
            For Each sourceItem As DataObjectV5211.Device.Address.CAbbr In sourceList
                If (IsEnableSendMode(sourceItem) = True) Then
                    ' Passing Nothing makes ConvertItem create a new destination entry for this
                    ' item.
                    destList.Add(ConvertItem(sourceItem, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing destination entries in place rather than appending. It gathers the
        ''' indexes from intStartIndex onward whose flag is Modified or Appended, fills those slots
        ''' in order with qualifying source entries, and returns how many it wrote. Example: five
        ''' destination entries, start index 2, and flags Modified at 2, unchanged at 3 and Appended
        ''' at 4 give slots {2, 4}; three qualifying source entries then overwrite slots 2 and 4,
        ''' and the method returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection, ByRef destList As DataObjectV422.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim intCounter As Integer = 0
            Dim intCntUpd As Integer = 0
            ' Grows by one element for each matching slot through ReDim Preserve, so it holds
            ' destination indexes in ascending order.
            Dim listUpdItem() As Integer = Nothing
            ' When intStartIndex is past the last index, nothing is overwritten and 0 is
            ' returned.
            If (intStartIndex <= destList.Count - 1) Then
                For i = intStartIndex To destList.Count - 1
                    ' Entries with any other flag are left untouched and are never candidates for
                    ' overwriting.
                    Select Case destList(i).EditFlag
                        Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve listUpdItem(intCounter)
                            listUpdItem(intCounter) = i
                            intCounter += 1

                    End Select
                Next

                ' With no editable slots the source is not walked at all and the result stays 0.
                If (intCounter > 0) Then
                    Dim item As DataObjectV5211.Device.Address.CAbbr
                    ' Qualifying source entries beyond the number of collected slots are not
                    ' moved.
                    For Each item In sourceList
                        Select Case item.EditFlag
                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Entries with a rejected send mode are passed over without using
                                ' up a slot.
                                If (IsEnableSendMode(item) = True) Then
                                    ' This check comes before the conversion, so the slot array is
                                    ' never indexed past its last collected element.
                                    If intCntUpd >= intCounter Then Exit For
                                    ' The destination entry already exists, so ConvertItem fills
                                    ' that object instead of creating a new one.
                                    CAbbr.ConvertItem(item, destList(listUpdItem(intCntUpd)))
                                    intCntUpd += 1
                                End If
                        End Select
                    Next
                End If
            End If

            ' Counts only the entries actually converted, which tells the caller how many
            ' destination slots now hold source data.
            Return intCntUpd
        End Function

        ''' <summary>
        ''' Returns False for the NotRegistered and SipFax send modes and True for every other mode;
        ''' both collection builders use it to leave those entries out.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV5211.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()
                Case DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV5211.Device.Common.CEnumDefine.SendModeType.SipFax, DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' v4概要:Convert処理 Item単位
        ''' </summary>
        ''' <param name="source">5.2.1.1</param>
        ''' <param name="dest">4.2.2</param>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.Address.CAbbr, ByRef dest As DataObjectV422.Device.Address.CAbbr) As DataObjectV422.Device.Address.CAbbr
            ' Lets a caller either supply an entry to fill, as MoveCollection does, or get a new
            ' one, as CreateCollection does; because dest is ByRef, a newly created object also
            ' reaches the caller's variable.
            If (dest Is Nothing) Then
                dest = New DataObjectV422.Device.Address.CAbbr
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                'v4概要:参照キー
                .ReferLicence = New DataObjectV422.Device.Address.Parameter.CReferLicence
                ' The reference licence is replaced by a new defaulted object rather than copied
                ' from the source, so any value a reused destination held before is discarded.
                .ReferLicence.SetDefault()
                '送信設定
                With .SendConfiguration
                    ' Send settings are copied member by member into the destination's existing
                    ' sub-objects, so those nested objects must not be Nothing on either dest or
                    ' source.
                    .SendGroup = source.SendConfiguration.SendGroup

                    '通知設定
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        '通知設定->Mail
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    'メール情報
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    '宛先情報
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        'Mail
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        'FTP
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
                        'Smb
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        'Box
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        'Fax
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        'IFAX
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        'SipFAX
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        'IPアドレスFAX
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        'WebDav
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

                'Fax設定
                With .FaxConfiguration
                    'ネットワークIFAX
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    '共通
                    With .FaxCommonMode
                        'FAX機能
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        '通信回線
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' The line value is copied first; only a source value equal to "Line3"
                            ' or "Line4" triggers the replacement below, and any other value
                            ' passes through unchanged.
                            If (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") = True OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") = True) Then
                                '3,4回線の場合には、強制的に回線なしとする
                                .CommLine = "None"
                            End If
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        '親展設定
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    '送信設定
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend


                        '予約時刻
                        With .Timer
                            ' Only the enable switch, hour and minute of the reserved send time
                            ' are carried over.
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    'IFAXモード
                    With .IfaxMode
                        With .Capability
                            'for IFAX
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            'for IFAX
                            With .ResolutionCapability
                                ' The source holds these resolution flags as strings, and
                                ' ChengeBoolean turns each into a Boolean: empty text becomes
                                ' False and any other text goes through CBool.
                                .IsResol200_100 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            'for IFAX
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            'for IFAX
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With

                'v4概要:編集フラグ
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            ' Returns the same object dest now refers to, so a caller may use either the return
            ' value or the ByRef argument.
            Return dest

        End Function

        'v4概要:Boolean変換関数
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            Dim bParam As Boolean
            ' In Visual Basic a Nothing string compares equal to "", so a missing value also
            ' yields False.
            If strParam = "" Then
                bParam = False
            Else
                ' CBool accepts text such as "True", "False" or a numeric string, where zero gives
                ' False and any other number True; other non-empty text raises an
                ' InvalidCastException, which stops the conversion.
                bParam = CBool(strParam)
            End If
            Return bParam
        End Function

        ''' <summary>
        ''' v4概要:Convert処理 List全体
        ''' </summary>
        ''' <param name="sourceList">5.2.1.1</param>
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV422.Device.Address.CAbbrCollection

            ' Converts every source entry with the reflection-based Convert; unlike
            ' CreateCollection it applies no send-mode filter, so the result has as many entries
            ' as the source.
            Dim destList As New DataObjectV422.Device.Address.CAbbrCollection
            For Each sourceItem As DataObjectV5211.Device.Address.CAbbr In sourceList
                destList.Add(Convert(sourceItem))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' v4概要:Convert処理 Item単位
        ''' </summary>
        ''' <param name="source">5.2.1.1</param>
        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CAbbr) As DataObjectV422.Device.Address.CAbbr
            Dim dest As New DataObjectV422.Device.Address.CAbbr
            'v4概要:初期化
            dest.SetDefault(True)

            'v4概要:Propertyの値を一気に代入
            Dim destObj As Object = dest
            ' SetDefault(True) runs before this transfer, so destination properties the transfer
            ' does not write keep their default values.
            CTransferByReflection.Transfer(source, destObj)

            'v4概要:編集フラグ
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function
    End Class
#End Region

#Region "CGroupAbbr"
    ''' <summary>
    ''' Converts group entries by explicit assignment, with no send-mode filtering and no
    ''' reflection.
    ''' </summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' v4概要:Convert処理 List全体
        ''' </summary>
        ''' <param name="sourceList">5.2.1.1</param>
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CGroupAbbrCollection) As DataObjectV422.Device.Address.CGroupAbbrCollection

            Dim destList As New DataObjectV422.Device.Address.CGroupAbbrCollection
            For Each sourceItem As DataObjectV5211.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(sourceItem))
            Next
            Return destList

        End Function

        ''' <summary>
        ''' v4概要:Convert処理 Item単位
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CGroupAbbr) As DataObjectV422.Device.Address.CGroupAbbr

            Dim dest As New DataObjectV422.Device.Address.CGroupAbbr
            'v4概要:初期化
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list is created and filled with each member number in source order, so the
            ' destination does not share the source's list; duplicates and an empty list carry
            ' over as they are.
            dest.AbbrNoList = New DataObjectV422.Device.Address.Parameter.CAbbrNoList
            Dim abbrNo As String
            For Each abbrNo In source.AbbrNoList
                dest.AbbrNoList.Add(abbrNo)
            Next

            'v4概要:モデル名
            dest.Model = source.Model

            'v4概要:編集フラグ
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function
    End Class
#End Region

#Region "CProgramKey"
    ''' <summary>
    ''' Converts program keys with the same sequence as CAbbr.Convert: defaults first, then the
    ''' reflection transfer, then the mapped edit flag.
    ''' </summary>
    Public Class CProgramKey

        ''' <summary>
        ''' v4概要:Convert処理 List全体
        ''' </summary>
        ''' <param name="sourceList">5.2.1.1</param>
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CProgramKeyCollection) As DataObjectV422.Device.Address.CProgramKeyCollection

            Dim destList As New DataObjectV422.Device.Address.CProgramKeyCollection
            For Each sourceItem As DataObjectV5211.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(sourceItem))
            Next
            Return destList

        End Function

        ''' <summary>
        ''' v4概要:Convert処理 Item単位
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CProgramKey) As DataObjectV422.Device.Address.CProgramKey

            Dim destObj As Object
            Dim dest As New DataObjectV422.Device.Address.CProgramKey
            'v4概要:初期化
            dest.SetDefault(True)

            'v4概要:Propertyの値を一気に代入
            destObj = dest
            ' Runs after SetDefault(True), so properties the transfer leaves alone keep their
            ' defaults; the edit flag is then set separately from the mapped source flag.
            CTransferByReflection.Transfer(source, destObj)

            'v4概要:編集フラグ
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function
    End Class
#End Region

End Namespace
